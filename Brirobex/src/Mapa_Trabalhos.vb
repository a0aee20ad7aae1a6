' Shows a calendar of open work orders and the signed-in user's compromissos, and writes date
' moves, colour changes, additions and deletions back to SQL Server. The constructor fills the
' DotNetBar CalendarModel from two queries. After that, each appointment's Tooltip is the key the
' handlers share: text starting with a digit is "id - user" for a compromissos row, and any other
' text is a documento_cb codigo. Right clicks go through calendarView1_MouseUp, which picks a
' handler by the kind of item clicked. Each handler stores the clicked view in its menu's Tag and
' pops the menu at the mouse, and the menu item handlers read the view back through Parent.Tag.
' The update, insert and delete helpers each open their own connection from
' My.Settings.BrirobexConnectionString, pass values as parameters, and report failures in a
' message box.
Imports System.Data.SqlClient
Imports System.Configuration
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Schedule
Imports DevComponents.Schedule
Imports DevComponents.Schedule.Model

''' <summary>
''' Appointment state lives in CalendarView1.CalendarModel. The handlers reach the clicked item
''' through the context menus' Tag rather than through fields of the form.
''' </summary>
Public Class Mapa_Trabalhos
    ''' <summary>
    ''' The renderer flag is set before InitializeComponent builds the bars. The saved style is
    ''' applied next, then the model is created and loaded, and the reminder, start-time and
    ''' view-change handlers are attached only after that load.
    ''' </summary>
    Sub New()
        'Change the style used to draw the control to just text renderer for consistent look with future subsequent renders.
        'This property can be changed and effective the next time bar is rendered
        DevComponents.DotNetBar.BarUtilities.UseTextRenderer = True

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            ' My.Settings.Estilo holds the chosen eStyle. Any exception while reading or applying
            ' it drops to the Windows7Blue default below, so a bad stored value only costs the
            ' look.
            StyleManager1.ManagerStyle = My.Settings.Estilo
        Catch ex As Exception
            StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
        End Try

        ' The model has to exist before AddSampleAppointments runs, because every appointment it
        ' loads is added to CalendarView1.CalendarModel.Appointments.
        CalendarView1.CalendarModel = New CalendarModel()
        AddSampleAppointments()
        AddHandler CalendarView1.AppointmentReminder, New EventHandler(Of ReminderEventArgs)(AddressOf AppointmentReminder)
        AddHandler CalendarView1.AppointmentStartTimeReached, New EventHandler(Of AppointmentEventArgs)(AddressOf AppointmentStartTimeReached)
        ' This is the handler that writes moved dates back to the database, so it is attached
        ' after the initial load has filled the model.
        AddHandler CalendarView1.AppointmentViewChanged, New EventHandler(Of AppointmentViewChangedEventArgs)(AddressOf AppointmentViewChanged)
    End Sub
    ''' <summary>
    ''' Writes a timestamped console line with the added appointment's subject;
    ''' ModelAppointmentRemoved below does the same for removals.
    ''' </summary>
    Private Sub ModelAppointmentAdded(ByVal sender As Object, ByVal e As AppointmentEventArgs)

        Console.WriteLine("{0} New Appointment Added. Appointment Subject: {1}", DateTime.Now, e.Appointment.Subject)

    End Sub

    Private Sub ModelAppointmentRemoved(ByVal sender As Object, ByVal e As AppointmentEventArgs)

        Console.WriteLine("{0} Appointment Removed. Appointment Subject: {1}", DateTime.Now, e.Appointment.Subject)

    End Sub

    ''' <summary>
    ''' Persists an appointment's current times when the calendar reports a change to its view. A
    ''' Tooltip whose first character is numeric marks a compromisso, whose start and end both go to
    ''' the compromissos table. Any other Tooltip is a document codigo: only its start is stored, as
    ''' documento_cb.data_entrega, and its colour is then worked out again against today.
    ''' </summary>
    Private Sub AppointmentViewChanged(ByVal sender As Object, ByVal e As AppointmentViewChangedEventArgs)
        Dim appView As AppointmentView = TryCast(e.CalendarItem, AppointmentView)

        If appView IsNot Nothing Then
            ' Every branch is empty, so the code after End Select runs whatever operation the
            ' event reports.
            Select Case e.eViewOperation
                Case eViewOperation.Begin

                Case eViewOperation.Compute

                Case eViewOperation.Arrange

                Case eViewOperation.End

            End Select

            ' Example: a Tooltip of "42 - user" starts with 4, so row 42 of compromissos is
            ' updated; a codigo that starts with a letter takes the document branch.
            If IsNumeric(appView.Appointment.Tooltip.Substring(0, 1)) Then
                Actualiza_Data_Compromisso(appView.Appointment.Tooltip, appView.Appointment.StartTime, appView.Appointment.EndTime)
            Else
                Actualiza_Data_Documento(appView.Appointment.Tooltip, appView.Appointment.StartTime)
                ' The date part of the start time is compared with today: a later day turns
                ' green, an earlier day red, and any time today yellow.
                If Date.Today < appView.Appointment.StartTime.Date Then
                    appView.Appointment.CategoryColor = Appointment.CategoryGreen
                ElseIf Date.Today > appView.Appointment.StartTime.Date Then
                    appView.Appointment.CategoryColor = Appointment.CategoryRed
                Else
                    appView.Appointment.CategoryColor = Appointment.CategoryYellow
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets data_entrega of the documento_cb row whose codigo equals the given text. The caller
    ''' passes a Date, which VB turns into text in the client's culture format. CONVERT style 103
    ''' then reads that text as day/month/year, so the two formats have to agree.
    ''' </summary>
    Private Sub Actualiza_Data_Documento(ByVal Compromisso As String, ByVal DataInicio As String)
        Dim cnsql As SqlConnection = Nothing
        Dim cmdsql As SqlClient.SqlCommand
        Dim strConection As String

        strConection = My.Settings.BrirobexConnectionString
        Try
            cnsql = New SqlClient.SqlConnection(strConection)
            cmdsql = New SqlClient.SqlCommand
            With cmdsql
                .CommandType = CommandType.Text
                .CommandText = "update documento_cb set data_entrega = CONVERT (smalldatetime,@DataInicio,103) where codigo = @Codigo"
                .Parameters.AddWithValue("@DataInicio", DataInicio)
                .Parameters.AddWithValue("@Codigo", Compromisso)
                .Connection = cnsql
            End With
            cnsql.Open()
            cmdsql.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar compromisso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cnsql.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Updates datainicio and datafim of one compromissos row. The id is the text before the first
    ''' space of the Tooltip, so "42 - user" yields "42", which matches the "id - user" form written
    ''' at load and after an insert. Both Date arguments go through the same text conversion and
    ''' CONVERT style 103 as in Actualiza_Data_Documento.
    ''' </summary>
    Private Sub Actualiza_Data_Compromisso(ByVal Compromisso As String, ByVal DataInicio As String, ByVal DataFim As String)
        Dim cnsql As SqlConnection = Nothing
        Dim cmdsql As SqlClient.SqlCommand
        Dim nCompromisso As String
        Dim strConection As String

        nCompromisso = Compromisso.Substring(0, Compromisso.IndexOf(" "))
        strConection = My.Settings.BrirobexConnectionString
        Try
            cnsql = New SqlClient.SqlConnection(strConection)
            cmdsql = New SqlClient.SqlCommand
            With cmdsql
                .CommandType = CommandType.Text
                .CommandText = "update compromissos set datainicio = CONVERT (smalldatetime,@DataInicio,103), datafim = CONVERT (smalldatetime,@DataFim,103) where id = @Id"
                .Parameters.AddWithValue("@DataInicio", DataInicio)
                .Parameters.AddWithValue("@DataFim", DataFim)
                .Parameters.AddWithValue("@Id", nCompromisso)
                .Connection = cnsql
            End With
            cnsql.Open()
            cmdsql.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar compromisso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cnsql.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shows a plain Windows Forms message naming the appointment whose reminder fired.
    ''' </summary>
    Private Sub AppointmentReminder(ByVal sender As Object, ByVal e As ReminderEventArgs)

        System.Windows.Forms.MessageBox.Show(String.Format("Appointment Reminder reached for Appointment: '{0}'", e.Reminder.Appointment.Subject))

    End Sub

    ''' <summary>
    ''' Shows a plain message naming the appointment whose start time has been reached.
    ''' </summary>
    Private Sub AppointmentStartTimeReached(ByVal sender As Object, ByVal e As DevComponents.Schedule.Model.AppointmentEventArgs)

        System.Windows.Forms.MessageBox.Show(String.Format("Appointment StartTime Reached for Appointment: '{0}'", e.Appointment.Subject))

    End Sub
    ''' <summary>
    ''' Loads both kinds of items into the model: open work orders from documento_CB, and the
    ''' signed-in user's rows from compromissos. The Tooltip values set here are the keys that every
    ''' later database handler tests and parses.
    ''' </summary>
    Private Sub AddSampleAppointments()
        Dim cnsql As SqlConnection = Nothing
        Dim rdrsql As SqlDataReader, rdrsql1 As SqlDataReader

        'Carrega Documentos
        Try
            ' First block: open orders (tipo_doc '3', pronto = 0) become appointments. Any error
            ' here is reported, and the compromissos below are still loaded.
            cnsql = New SqlClient.SqlConnection(My.Settings.BrirobexConnectionString)
            cnsql.Open()
            ' tipo_doc '3' with pronto = 0 picks the documents shown. There is no user filter on
            ' this query, so every user sees all of them.
            Dim cmdsql As SqlClient.SqlCommand = New SqlClient.SqlCommand( _
                    "Select codigo,nome_cliente, data_entrega, requisicao,observacoes from documento_CB " & _
                     "where tipo_doc = '3' and pronto = 0", cnsql)

            rdrsql = cmdsql.ExecuteReader

            ' The outer loop walks further result sets with NextResult. This command returns one
            ' set, so the loop body runs once.
            Do
                While rdrsql.Read
                    Dim a As Appointment = New Appointment()
                    ' Subject and Tooltip both hold the codigo. Tooltip is what
                    ' AppointmentViewChanged, miDelete_Click and CategoryColor_Click test for a
                    ' leading digit, and the double-click dialog tests Subject.
                    a.Subject = rdrsql("codigo")
                    ' The Chr(10) line feeds put the client name, a blank line, the requisicao and
                    ' the observacoes on separate lines of the description.
                    a.Description = rdrsql("nome_cliente") & Chr(10) & Chr(10) & rdrsql("requisicao") & Chr(10) & rdrsql("observacoes")
                    a.Tooltip = rdrsql("codigo")
                    ' Colour here follows the same rule AppointmentViewChanged uses when an item
                    ' is moved. Example, with today the 10th: a delivery on the 9th at 18:00 is
                    ' before today's midnight, so it is red; the 10th at 08:00 is the same
                    ' calendar day, so yellow; the 11th is green.
                    If rdrsql("data_entrega") < Date.Today Then
                        a.CategoryColor = Appointment.CategoryRed
                    ElseIf CDate(rdrsql("data_entrega")).Date = Date.Today Then
                        a.CategoryColor = Appointment.CategoryYellow
                    Else
                        a.CategoryColor = Appointment.CategoryGreen
                    End If
                    a.StartTime = rdrsql("data_entrega")
                    ' A document has only a delivery time, so each is shown as a fixed two-hour
                    ' block that starts there.
                    a.EndTime = a.StartTime.AddHours(2)
                    CalendarView1.CalendarModel.Appointments.Add(a)
                End While
            Loop While rdrsql.NextResult

            rdrsql.Close()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao carregar documentos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cnsql.Close()
        End Try

        'Carrega Compromissos
        Try
            cnsql = New SqlClient.SqlConnection(My.Settings.BrirobexConnectionString)
            cnsql.Open()
            ' Only rows whose utilizador equals the text of Principal.lblUser are loaded, so that
            ' label must already hold the signed-in user when this form is built.
            Dim cmdsql1 As SqlClient.SqlCommand = New SqlClient.SqlCommand( _
                "Select id,utilizador, descricao, datainicio,datafim,dica,cor from compromissos where utilizador = @Utilizador", cnsql)
            cmdsql1.Parameters.AddWithValue("@Utilizador", Principal.lblUser.Text)

            rdrsql1 = cmdsql1.ExecuteReader

            Do
                While rdrsql1.Read
                    Dim c As Appointment = New Appointment()
                    c.Subject = rdrsql1("utilizador")
                    c.Description = rdrsql1("descricao") & Chr(10) & Chr(10)
                    ' Builds the "id - user" Tooltip. Actualiza_Data_Compromisso,
                    ' Actualiza_Cor_Compromisso and Apaga_Compromisso take the text before its
                    ' first space as the row id, and the digit at its start is what marks the item
                    ' as a compromisso.
                    c.Tooltip = rdrsql1("id") & " - " & rdrsql1("utilizador")
                    ' The stored cor text is used directly as the CategoryColor name, the same
                    ' text that CategoryColor_Click saves from the clicked menu button.
                    c.CategoryColor = rdrsql1("cor")
                    c.StartTime = rdrsql1("datainicio")
                    c.EndTime = rdrsql1("datafim")
                    CalendarView1.CalendarModel.Appointments.Add(c)
                End While
            Loop While rdrsql1.NextResult

            rdrsql1.Close()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao carregar compromissos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            cnsql.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds an item with the given subject, times, category colour and time marker, fills
    ''' Description and Tooltip with fixed text, and returns it. It writes nothing to the database.
    ''' Its Tooltip starts with a letter, so the handlers here treat it as a document rather than a
    ''' compromisso.
    ''' </summary>
    Private Function AddAppointment(ByVal s As String, ByVal startTime As Date, ByVal endTime As Date, ByVal color As String, ByVal marker As String) As DevComponents.Schedule.Model.Appointment

        Dim a As New DevComponents.Schedule.Model.Appointment()
        a.StartTime = startTime
        a.EndTime = endTime
        a.Subject = s
        a.Description = "Custom description for this appointment"
        a.CategoryColor = color
        a.TimeMarkedAs = marker
        a.Tooltip = "This is a Custom tooltip for this appointment"
        CalendarView1.CalendarModel.Appointments.Add(a)
        Return a

    End Function

    ''' <summary>
    ''' Adds locked, red, free-time holidays to the model. Fixed-date ones go through the month/day
    ''' overload and weekday-based ones through the relative overload, both as yearly recurrences.
    ''' Easter and Good Friday are added by AddEaster as single items, one pair per year.
    ''' </summary>
    Private Sub AddHolidaySchedule()
        AddHoliday("New Years Day", 1, 1)
        AddHoliday("Martin Luther King Jr Day", 1, eRelativeDayInMonth.Third, DayOfWeek.Monday)
        AddHoliday("Groundhog Day", 2, 2)
        AddHoliday("Valentines Day", 2, 14)
        AddHoliday("Presidents Day", 2, eRelativeDayInMonth.Third, DayOfWeek.Monday)
        AddHoliday("St. Patricks Day", 3, 17)
        AddHoliday("April Fools Day", 4, 1)
        AddHoliday("Earth Day", 4, 22)
        AddHoliday("Cinco de Mayo", 5, 5)
        AddHoliday("Mothers Day", 5, eRelativeDayInMonth.Second, DayOfWeek.Saturday)
        AddHoliday("Memorial Day", 5, eRelativeDayInMonth.Last, DayOfWeek.Monday)
        AddHoliday("Flag Day", 6, 14)
        AddHoliday("Fathers Day", 6, eRelativeDayInMonth.Third, DayOfWeek.Sunday)
        AddHoliday("Independence Day", 7, 4)
        AddHoliday("Labor Day", 9, eRelativeDayInMonth.First, DayOfWeek.Monday)
        AddHoliday("Columbus Day", 10, eRelativeDayInMonth.Second, DayOfWeek.Monday)
        AddHoliday("Halloween", 10, 31)
        AddHoliday("Veterans Day", 11, 11)
        AddHoliday("Thanksgiving", 11, eRelativeDayInMonth.Fourth, DayOfWeek.Thursday)
        AddHoliday("Christmas", 12, 25)
        AddHoliday("New Years Eve", 12, 31)
        AddEaster()
    End Sub
    ''' <summary>
    ''' Fixed-date holiday: the first instance falls on the given month and day of the fixed base
    ''' year, and the yearly recurrence repeats on that same month and day.
    ''' </summary>
    Private Sub AddHoliday(ByVal title As String, ByVal month As Integer, ByVal day As Integer)

        Dim a As Appointment = NewHoliday(title, New DateTime(2010, month, day))
        a.Recurrence.Yearly.RepeatOnMonth = month
        a.Recurrence.Yearly.RepeatOnDayOfMonth = day
        CalendarView1.CalendarModel.Appointments.Add(a)

    End Sub

    ' Adds a Reoccurring holiday Based on Day-of-Week
    Private Sub AddHoliday(ByVal title As String, ByVal month As Integer, ByVal relDim As eRelativeDayInMonth, ByVal dow As DayOfWeek)

        ' The first instance comes from RelativeDate. The recurrence gets the month, weekday and
        ' relative position, and RepeatOnDayOfMonth is set to 0 rather than keeping a day number.
        Dim a As Appointment = NewHoliday(title, RelativeDate(month, relDim, dow))
        a.Recurrence.Yearly.RepeatOnMonth = month
        a.Recurrence.Yearly.RelativeDayOfWeek = dow
        a.Recurrence.Yearly.RepeatOnRelativeDayInMonth = relDim
        a.Recurrence.Yearly.RepeatOnDayOfMonth = 0
        CalendarView1.CalendarModel.Appointments.Add(a)

    End Sub

    ''' <summary>
    ''' Finds a weekday by its position in a month of the fixed base year. The loop steps forward
    ''' from the 1st to the first day with the wanted weekday; First, Second, Third and Fourth then
    ''' add 0, 7, 14 or 21 days to it, and any other value takes Case Else and returns that first
    ''' match. Example: in November of the base year the 1st is a Monday, so the first Thursday is
    ''' the 4th and Fourth gives the 25th.
    ''' </summary>
    Private Function RelativeDate(ByVal month As Integer, ByVal relDim As eRelativeDayInMonth, ByVal dow As DayOfWeek) As DateTime

        ' Start with the first day of the month for a given year
        Dim firstDay As DateTime = New DateTime(2010, month, 1)

        ' Find the first DayOfWeek in the first Week
        While firstDay.DayOfWeek <> dow

            firstDay = firstDay.AddDays(1)

        End While

        ' Each Case assigns to the function name and leaves the Select, and the function returns
        ' that value when it reaches End Function.
        Select Case relDim

            Case eRelativeDayInMonth.First

                RelativeDate = firstDay
                Exit Select

            Case eRelativeDayInMonth.Second

                RelativeDate = firstDay.AddDays(7)
                Exit Select

            Case eRelativeDayInMonth.Third

                RelativeDate = firstDay.AddDays(14)
                Exit Select

            Case eRelativeDayInMonth.Fourth

                RelativeDate = firstDay.AddDays(21)
                Exit Select

            Case Else

                Return firstDay
        End Select
    End Function
    ''' <summary>
    ''' Builds the common holiday shape: a locked item marked free, running one day from startTime,
    ''' with a yearly recurrence whose range ends ten years after today. The callers then add the
    ''' month and day rules and put it in the model.
    ''' </summary>
    Private Function NewHoliday(ByVal title As String, ByVal startTime As DateTime) As Appointment

        Dim a As Appointment = New Appointment()
        a.Subject = title
        a.Tooltip = title
        a.CategoryColor = Appointment.CategoryRed
        a.TimeMarkedAs = Appointment.TimerMarkerFree
        a.Locked = True
        a.StartTime = startTime
        a.EndTime = startTime.AddDays(1)
        a.Recurrence = New AppointmentRecurrence()
        a.Recurrence.RecurrenceType = eRecurrencePatternType.Yearly
        a.Recurrence.RangeLimitType = eRecurrenceRangeLimitType.EndDate
        a.Recurrence.RangeEndDate = DateTime.Today.AddYears(10)
        Return a

    End Function
    ''' <summary>
    ''' Adds Easter and Good Friday for each of the ten years in the loop as separate one-day items
    ''' with no recurrence, because the date moves from year to year. Good Friday is placed two days
    ''' before Easter.
    ''' </summary>
    Private Sub AddEaster()

        For year As Integer = 2010 To 2019

            Dim easterDay As DateTime = EasterDate(year)

            Dim a As Appointment = New Appointment()
            a.StartTime = easterDay
            a.EndTime = a.StartTime.AddDays(1)
            a.Subject = "Easter"
            a.Tooltip = a.Subject
            a.CategoryColor = Appointment.CategoryRed
            a.TimeMarkedAs = Appointment.TimerMarkerFree
            a.Locked = True
            CalendarView1.CalendarModel.Appointments.Add(a)

            a = New Appointment()
            a.StartTime = easterDay.AddDays(-2)
            a.EndTime = a.StartTime.AddDays(1)
            a.Subject = "Good Friday"
            a.Tooltip = a.Subject
            a.OwnerKey = "Fred"
            a.CategoryColor = Appointment.CategoryRed
            a.TimeMarkedAs = Appointment.TimerMarkerFree
            a.Locked = True
            CalendarView1.CalendarModel.Appointments.Add(a)
        Next

    End Sub

    ''' <summary>
    ''' Works out Easter Sunday for a year using only integer division (\) and Mod. Trace for 2010:
    ''' A = 15, B = 20, C = 309 Mod 30 = 9, and D = 9 because C \ 28 is 0. The weekday term is 2508
    ''' Mod 7 = 2, so E = 9 - 2 + 28 = 35.
    ''' </summary>
    Private Function EasterDate(ByVal year As Integer) As DateTime

        Dim A As Integer = year Mod 19
        Dim B As Integer = year \ 100
        Dim C As Integer = (B - (B \ 4) - (((8 * B) + 13) \ 25) + (19 * A) + 15) Mod 30
        Dim D As Integer = (C - (C \ 28) * (1 - (C \ 28) * (29 \ (C + 1)) * ((21 - A) \ 11)))
        Dim E As Integer = ((D - ((year + (year \ 4) + D + 2 - B + (B \ 4)) Mod 7)) + 28)
        Dim month As Integer = 3

        ' E is a day counted from the start of March. A value above 31 moves into April, so the 35
        ' from the trace becomes month 4, day 4.
        If E > 31 Then
            month += 1
            E -= 31
        End If
        Return New DateTime(year, month, E)

    End Function
    Private Sub ButtonDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDay.Click
        ' The view buttons only set SelectedView; calendarView1_SelectedViewChanged then checks
        ' the matching button.
        CalendarView1.SelectedView = eCalendarView.Day
    End Sub

    Private Sub ButtonWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWeek.Click
        CalendarView1.SelectedView = eCalendarView.Week
    End Sub

    Private Sub ButtonMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMonth.Click
        CalendarView1.SelectedView = eCalendarView.Month
    End Sub

    Private Sub btnYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYear.Click
        CalendarView1.SelectedView = eCalendarView.Year
    End Sub

    Private Sub ButtonTimeLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimeLine.Click
        CalendarView1.SelectedView = eCalendarView.TimeLine
    End Sub

    ''' <summary>
    ''' On double-click of an appointment, opens the VCompromisso dialog with a summary of its
    ''' fields. An empty colour or marker is shown as "Default". Documents get the Documento layout
    ''' with btnView visible; compromissos get the Utilizador layout with the extra colour and
    ''' marker lines.
    ''' </summary>
    Private Sub calendarView1_ItemDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles CalendarView1.ItemDoubleClick
        Dim view As AppointmentView = TryCast(sender, AppointmentView)

        If view IsNot Nothing Then
            Dim app As Appointment = view.Appointment
            Dim color As String = app.CategoryColor
            Dim marker As String = app.TimeMarkedAs

            If String.IsNullOrEmpty(color) Then
                color = "Default"
            End If

            If String.IsNullOrEmpty(marker) Then
                marker = "Default"
            End If

            Dim infoapp As String = String.Empty
            ' Subjects starting with "OF " are documents, because a document's subject is its
            ' codigo; a compromisso's subject is the user name. Subject may be shorter than three
            ' characters here.
            If app.Subject.StartsWith("OF ", StringComparison.Ordinal) Then
                infoapp = String.Format("Documento : {0}" & vbLf & vbLf & "Cliente : {1}" & vbLf & vbLf & "Dica  : {2}" & vbLf & vbLf & "Data de entrega : {3}", app.Subject, app.Description, app.Tooltip, app.StartTime)
            Else
                infoapp = String.Format("Utilizador : {0}" & vbLf & "Mensagem : {1}" & vbLf & "Dica : {2}" & vbLf & vbLf & "Data Inicio : {3}" & vbLf & "Data Final : {4}" & vbLf & vbLf & "CategoryColor: {5}" & vbLf & "TimeMarkedAs: {6}", app.Subject, app.Description, app.Tooltip, app.StartTime, app.EndTime, color, marker)
            End If
            ' lblDoc receives the subject, which for a document is its codigo.
            Dim Calendario As New VCompromisso
            Calendario.lblMensagem.Text = infoapp
            Calendario.lblDoc.Text = app.Subject
            ' For documents both buttons are shown side by side. For compromissos btnView is
            ' hidden, and OK_Button moves to the same point so it takes btnView's place.
            If app.Subject.StartsWith("OF ", StringComparison.Ordinal) Then
                Calendario.btnView.Visible = True
                Calendario.OK_Button.Location = New Point(277, 239)
                Calendario.btnView.Location = New Point(356, 239)
            Else
                Calendario.btnView.Visible = False
                Calendario.OK_Button.Location = New Point(356, 239)
                Calendario.btnView.Location = New Point(356, 239)
            End If
            Calendario.ShowDialog()
        End If
    End Sub

    Private Sub calendarView1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles CalendarView1.MouseUp
        ' i.e. the context menu is only for right clicks
        If e.Button <> Windows.Forms.MouseButtons.Right Then
            Return
        End If

        ' The sender's type decides which menu opens. The tests run in this order and the first
        ' match wins, so a sender that matches BaseView never reaches the later branches.
        If TypeOf sender Is BaseView Then
            BaseViewMouseUp(sender, e)
        ElseIf TypeOf sender Is AppointmentView Then
            AppointmentViewMouseUp(sender, e)
        ElseIf TypeOf sender Is AllDayPanel Then
            AllDayPanelMouseUp(sender, e)
        ElseIf TypeOf sender Is TimeRulerPanel Then
            TimeRulerPanelMouseUp(sender, e)
        ElseIf TypeOf sender Is TimeLineHeaderPanel Then
            TimeLineHeaderPanelMouseUp(sender, e)
        End If
    End Sub

    Private Sub BaseViewMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim view As BaseView = TryCast(sender, BaseView)
        ' The view reports which area holds the click, and that area picks the menu; a click in
        ' any area not listed opens nothing.
        Dim viewArea As eViewArea = view.GetViewAreaFromPoint(e.Location)

        If viewArea = eViewArea.InContent Then
            InContentMouseUp(view, e)
        ElseIf viewArea = eViewArea.InDayOfWeekHeader Then
            InDayOfWeekHeaderMouseUp(view, e)
        ElseIf viewArea = eViewArea.InMonthHeader Then
            InMonthHeaderMouseUp(view, e)
        ElseIf viewArea = eViewArea.InSideBarPanel Then
            InSideBarMouseUp(view, e)
        ElseIf viewArea = eViewArea.InCondensedView Then
            InCondensedViewMouseUp(e)
        End If
    End Sub

    ''' <summary>
    ''' A right click in the content area first moves the date selection to the clicked slot, then
    ''' rebuilds InContentContextMenu and opens it.
    ''' </summary>
    Private Sub InContentMouseUp(ByVal view As BaseView, ByVal e As MouseEventArgs)

        'Select date
        Dim selStartDate As DateTime, selEndDate As DateTime

        If CalendarView1.GetDateSelectionFromPoint(e.Location, selStartDate, selEndDate) Then
            ' A click inside the current selection keeps it, so a multi-slot range chosen before
            ' the right click survives and the Add item uses the whole range.
            If Not IsDateSelected(selStartDate, selEndDate) Then
            CalendarView1.DateSelectionStart = selStartDate
            CalendarView1.DateSelectionEnd = selEndDate
            End If

        End If

        'Prepare menu
        'Remove all sub items of context menu except the first one
        Dim count As Integer = InContentContextMenu.SubItems.Count - 1

        ' Items added by earlier right clicks are removed from the end backwards, so the indexes
        ' still to be removed don't shift and the menu doesn't grow on each click.
        For i As Integer = count To 1 Step -1

            InContentContextMenu.SubItems.RemoveAt(i)

        Next i

        'Add custom menu items

        If TypeOf view Is TimeLineView Then

            ' Timeline views get a toggle whose text matches the current page-navigator state.
            ' They also get a Show Condensed View item, but only while the condensed view is
            ' hidden.
            Dim bi As New ButtonItem()

            If CalendarView1.TimeLineShowPageNavigation Then

                bi.Text = "Hide Page Navigator"

            Else

                bi.Text = "Show Page Navigator"

            End If

            bi.BeginGroup = True
            AddHandler bi.Click, AddressOf bi_PageNavigatorClick

            InContentContextMenu.SubItems.Add(bi)

            If CalendarView1.TimeLineCondensedViewVisibility = eCondensedViewVisibility.Hidden Then

                bi = New ButtonItem("", "Show Condensed View")
                AddHandler bi.Click, AddressOf bi_CondensedClick

                InContentContextMenu.SubItems.Add(bi)

            End If

        End If

        ShowContextMenu(InContentContextMenu)

    End Sub
    ''' <summary>
    ''' Shows the condensed view for all resources; the menu offers this only while it is hidden.
    ''' </summary>
    Private Sub bi_CondensedClick(ByVal sender As Object, ByVal e As EventArgs)

        CalendarView1.TimeLineCondensedViewVisibility = eCondensedViewVisibility.AllResources

    End Sub

    ''' <summary>
    ''' Flips the page navigator, which matches the Show/Hide text chosen when the menu was built.
    ''' </summary>
    Private Sub bi_PageNavigatorClick(ByVal sender As Object, ByVal e As EventArgs)

        CalendarView1.TimeLineShowPageNavigation = Not CalendarView1.TimeLineShowPageNavigation

    End Sub
    ''' <summary>
    ''' True only when both ends of a selection exist and the selection covers the whole given
    ''' range. Example: a 09:00 to 12:00 selection covers a click on the 10:00 to 10:30 slot, so it
    ''' is kept; a click on 13:00 to 13:30 returns False.
    ''' </summary>
    Private Function IsDateSelected(ByVal startDate As DateTime, ByVal endDate As DateTime) As Boolean

        If CalendarView1.DateSelectionStart.HasValue AndAlso CalendarView1.DateSelectionEnd.HasValue Then

            If CalendarView1.DateSelectionStart.Value <= startDate AndAlso CalendarView1.DateSelectionEnd.Value >= endDate Then

                Return True

            End If

        End If

        Return False

    End Function
    ''' <summary>
    ''' Takes the current selection bounds. btnNewAppointment_Click, by contrast, falls back to
    ''' today when there is no selection.
    ''' </summary>
    Private Sub miAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InContentAddAppContextItem.Click

        Dim showStartDate As DateTime = CalendarView1.DateSelectionStart.GetValueOrDefault()
        Dim showEndDate As DateTime = CalendarView1.DateSelectionEnd.GetValueOrDefault()
        AddNewAppointment(showStartDate, showEndDate)
    End Sub

    ''' <summary>
    ''' Adds the appointment to the model first, then inserts the row, then rewrites Tooltip to "id
    ''' - user". That rewrite is what lets the move, colour and delete handlers treat the item as a
    ''' compromisso. InputBox returns an empty string when cancelled, and then no appointment is
    ''' created; Nothing is returned then, and also when the insert fails.
    ''' </summary>
    Private Function AddNewAppointment(ByVal startDate As Date, ByVal endDate As Date) As Appointment

        Dim a As New Appointment()
        a.StartTime = startDate
        a.EndTime = endDate
        a.Subject = Principal.lblUser.Text & a.CategoryColor
        a.Description = InputBox("Escreva a mensagem :", Application.ProductName, "Compromisso")
        If String.IsNullOrEmpty(a.Description) Then
            Return Nothing
        End If
        ' This first Tooltip is the bare user name, and it is also what gets stored in the dica
        ' column.
        a.Tooltip = Principal.lblUser.Text
        CalendarView1.CalendarModel.Appointments.Add(a)
        Dim cod As String
        ' The times are Date values passed into String parameters, so they become text in the
        ' client's format before CONVERT style 103 parses them; the colour is stored as "Default".
        cod = Criar_Compromisso(Principal.lblUser.Text, a.Description, a.StartTime, a.EndTime, a.Tooltip, "Default")
        If String.IsNullOrEmpty(cod) Then
            ' Taking the item out again keeps the model in step with the table when the insert
            ' gave no id.
            CalendarView1.CalendarModel.Appointments.Remove(a)
            Return Nothing
        End If
        a.Tooltip = cod & " - " & Principal.lblUser.Text
        Return a
    End Function
    ''' <summary>
    ''' Returns the SCOPE_IDENTITY value read after the insert, as text, or an empty string if the
    ''' insert failed.
    ''' </summary>
    Private Function Criar_Compromisso(ByVal Utilizador As String, ByVal Descricao As String, ByVal DataInicio As String, ByVal DataFim As String, ByVal Dica As String, ByVal Cor As String)
        Dim cnsql As SqlConnection = Nothing
        Dim cmdsql As SqlClient.SqlCommand
        Dim strConection As String
        Dim cod As String = String.Empty

        strConection = My.Settings.BrirobexConnectionString
        Try
            cnsql = New SqlClient.SqlConnection(strConection)
            cmdsql = New SqlClient.SqlCommand
            With cmdsql
                .CommandType = CommandType.Text
                ' The INSERT and the SELECT run as one batch on one connection, so SCOPE_IDENTITY
                ' returns the identity this insert created and ExecuteScalar reads it.
                .CommandText = "INSERT INTO COMPROMISSOS (Utilizador,Descricao,DataInicio,DataFim,Dica,Cor)" & _
                                " VALUES (@Utilizador,@Descricao, CONVERT (smalldatetime,@DataInicio,103), CONVERT (smalldatetime,@DataFim,103),@Dica,@Cor)" & _
                                " SELECT SCOPE_IDENTITY()"
                .Parameters.AddWithValue("@Utilizador", Utilizador)
                .Parameters.AddWithValue("@Descricao", Descricao)
                .Parameters.AddWithValue("@DataInicio", DataInicio)
                .Parameters.AddWithValue("@DataFim", DataFim)
                .Parameters.AddWithValue("@Dica", Dica)
                .Parameters.AddWithValue("@Cor", Cor)
                .Connection = cnsql
            End With
            cnsql.Open()
            ' The assignment turns the scalar into text. For example, an identity of 57 becomes
            ' "57", which then starts the Tooltip in AddNewAppointment.
            cod = cmdsql.ExecuteScalar
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao gravar compromisso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cnsql.Close()
        End Try
        Return cod
    End Function
    ''' <summary>
    ''' In a MonthView, the header menu shows whichever of Hide or Show side bar fits the view's
    ''' current state; other views hide both. The view goes into the menu's Tag so the click
    ''' handlers can find it through Parent.Tag.
    ''' </summary>
    Private Sub InDayOfWeekHeaderMouseUp(ByVal view As BaseView, ByVal e As MouseEventArgs)

        If TypeOf view Is MonthView Then

            If (CType(view, MonthView)).IsSideBarVisible Then

                InHeaderHideSideBarContextItem.Visible = True
                InHeaderShowSideBarContextItem.Visible = False

            Else

                InHeaderHideSideBarContextItem.Visible = False
                InHeaderShowSideBarContextItem.Visible = True

            End If

        Else

            InHeaderHideSideBarContextItem.Visible = False
            InHeaderShowSideBarContextItem.Visible = False

        End If

        InHeaderContextMenu.Tag = view
        ShowContextMenu(InHeaderContextMenu)

    End Sub

    ' Called when one of the items is clicked on and it triggers
    ' a Color Setting
    Private Sub miCalendarColor_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' The button text must be an eCalendarColor member name, because Enum.Parse maps the text
        ' to the enum. A Tag that isn't a BaseView leaves every view unchanged.
        Dim bi As ButtonItem = TryCast(sender, ButtonItem)
        Dim view As BaseView = TryCast(bi.Parent.Tag, BaseView)

        If view IsNot Nothing Then

            view.CalendarColor = DirectCast([Enum].Parse(GetType(eCalendarColor), bi.Text), eCalendarColor)

        End If

    End Sub

    ' When the user selects the show side bar context item
    ' then show the month grid
    Private Sub miShowSideBar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InHeaderShowSideBarContextItem.Click
        ' The Tag holds the view stored when the header menu opened. A Tag that isn't a MonthView
        ' does nothing.
        Dim monthView As MonthView = TryCast(TryCast(sender, ButtonItem).Parent.Tag, MonthView)

        If monthView IsNot Nothing Then

            monthView.IsSideBarVisible = True

        End If

    End Sub

    ' When the user selects the hide side bar context item
    ' then hide the month grid
    Private Sub miHideSideBar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InHeaderHideSideBarContextItem.Click, InSideBarHideContextItem.Click

        ' Handles both the header item and the side-bar item. It acts on whichever menu's Tag
        ' holds a MonthView.
        Dim monthView As MonthView = TryCast(TryCast(sender, ButtonItem).Parent.Tag, MonthView)

        If monthView IsNot Nothing Then

            monthView.IsSideBarVisible = False

        End If

    End Sub

    Private Sub InMonthHeaderMouseUp(ByVal view As BaseView, ByVal e As MouseEventArgs)

        ' In a YearView, only one of the grid-line items is visible, the one that is the opposite
        ' of the current YearViewShowGridLines.
        If TypeOf view Is YearView Then

            InMonthHeaderHideGridLinesContextItem.Visible = CalendarView1.YearViewShowGridLines
            InMonthHeaderShowGridLinesContextItem.Visible = Not CalendarView1.YearViewShowGridLines

        End If

        InMonthHeaderContextMenu.Tag = view
        ShowContextMenu(InMonthHeaderContextMenu)

    End Sub


    Private Sub miShowGridLines_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InMonthHeaderShowGridLinesContextItem.Click

        ' Acts only when the menu was opened on a YearView.
        If TypeOf ((TryCast(sender, ButtonItem)).Parent.Tag) Is YearView Then

            CalendarView1.YearViewShowGridLines = True

        End If

    End Sub

    Private Sub miHideGridLines_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InMonthHeaderHideGridLinesContextItem.Click

        If TypeOf ((TryCast(sender, ButtonItem)).Parent.Tag) Is YearView Then

            CalendarView1.YearViewShowGridLines = False

        End If

    End Sub

    ''' <summary>
    ''' True while the custom YearViewDrawDayBackground handler is attached. It lets the cycle item
    ''' attach the handler once and detach it on the following click.
    ''' </summary>
    Private _UserStyleSet As Boolean

    ''' <summary>
    ''' Each click moves the year-view highlight one step. From None without custom painting, it
    ''' attaches the weekday-colour painter and refreshes. The next click detaches it and moves to
    ''' the style after None, and later clicks step through the link styles and wrap back to None.
    ''' </summary>
    Private Sub miCycleHighlight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InMonthHeaderCycleStyle.Click

        If TypeOf ((TryCast(sender, ButtonItem)).Parent.Tag) Is YearView Then

            If CalendarView1.YearViewAppointmentLinkStyle = eYearViewLinkStyle.None Then

                If Not _UserStyleSet Then

                    _UserStyleSet = True

                    AddHandler CalendarView1.YearViewDrawDayBackground, AddressOf YearViewDrawDayBackground

                    CalendarView1.Refresh()

                Else

                    _UserStyleSet = False

                    RemoveHandler CalendarView1.YearViewDrawDayBackground, AddressOf YearViewDrawDayBackground

                    NextLinkStyle()

                End If

            Else

                NextLinkStyle()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Moves to the next enum value by adding 1 and wraps to None after Style5. This relies on the
    ''' members from None to Style5 having consecutive values.
    ''' </summary>
    Private Sub NextLinkStyle()

        Dim ls As eYearViewLinkStyle = CalendarView1.YearViewAppointmentLinkStyle

        ls = CType((ls + 1), eYearViewLinkStyle)

        If ls > eYearViewLinkStyle.Style5 Then

            ls = eYearViewLinkStyle.None

        End If

        CalendarView1.YearViewAppointmentLinkStyle = ls


    End Sub

    ''' <summary>
    ''' Paints each day that has appointments and isn't selected with a colour by weekday, then
    ''' cancels the default drawing for it. Selected days and days without appointments fall through
    ''' to the normal renderer.
    ''' </summary>
    Private Sub YearViewDrawDayBackground(ByVal sender As Object, ByVal e As YearViewDrawDayBackgroundEventArgs)
        ' Abort drawing link background, if the current day is selected
        ' and we just want to draw the background to highlight the current day

        If Not e.YearMonth.DayIsSelected(e.Date.Day) And e.YearMonth.DayHasAppointments(e.Date.Day) Then

            ' Determine the background brush for the date
            Dim clr As Color

            ' Monday, Wednesday and Friday are yellow, Tuesday and Thursday coral, and the weekend
            ' light green.
            Select Case e.Date.DayOfWeek

                Case DayOfWeek.Monday, DayOfWeek.Wednesday, DayOfWeek.Friday

                    clr = Color.Yellow

                Case DayOfWeek.Tuesday, DayOfWeek.Thursday

                    clr = Color.Coral

                Case Else

                    clr = Color.LightGreen

            End Select

            ' Using disposes the brush after its single fill.
            Using brs As Brush = New SolidBrush(clr)

                ' Render the background color
                e.Graphics.FillRectangle(brs, e.Bounds)

            End Using

            ' Do not let the DotNetBar default renderer to draw the background color
            e.Cancel = True

        End If

    End Sub

    Private Sub InSideBarMouseUp(ByVal view As BaseView, ByVal e As MouseEventArgs)

        ' Stores the view so miHideSideBar_Click can reach it through Parent.Tag.
        InSideBarContextMenu.Tag = view
        ShowContextMenu(InSideBarContextMenu)

    End Sub
    Private Sub InCondensedViewMouseUp(ByVal e As MouseEventArgs)

        ShowContextMenu(CondensedViewContextMenu)

    End Sub
    ''' <summary>
    ''' Selects the right-clicked appointment and disables Delete for any instance of a recurring
    ''' series. The view goes into the menu's Tag for the item handlers.
    ''' </summary>
    Private Sub AppointmentViewMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim view As AppointmentView = TryCast(sender, AppointmentView)

        view.IsSelected = True
        AppDeleteContextItem.Enabled = Not view.Appointment.IsRecurringInstance

        AppointmentContextMenu.Tag = view
        ShowContextMenu(AppointmentContextMenu)
    End Sub
    ''' <summary>
    ''' Only compromissos can be deleted. For a Tooltip that starts with a digit, the user is asked
    ''' to confirm, the row is deleted by id and the item leaves the model; documents get a refusal
    ''' message.
    ''' </summary>
    Private Sub miDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AppDeleteContextItem.Click
        Dim view As AppointmentView = TryCast(TryCast(sender, ButtonItem).Parent.Tag, AppointmentView)
        If view IsNot Nothing Then
            If IsNumeric(view.Appointment.Tooltip.Substring(0, 1)) Then
                If BrirobexComponents.MessageBox.Show("Deseja apagar este compromisso?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Apaga_Compromisso(view.Appointment.Tooltip.ToString)
                    CalendarView1.CalendarModel.Appointments.Remove(view.Appointment)
                End If
            Else
                BrirobexComponents.MessageBox.Show("Não pode apagar este compromisso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the compromissos row whose id is the text before the first space of the Tooltip; for
    ''' example "42 - user" gives id 42.
    ''' </summary>
    Private Sub Apaga_Compromisso(ByVal Compromisso As String)
        Dim cnsql As SqlConnection = Nothing
        Dim cmdsql As SqlClient.SqlCommand
        Dim strConection As String
        Dim nCompromisso As String

        nCompromisso = Compromisso.Substring(0, Compromisso.IndexOf(" "))

        strConection = My.Settings.BrirobexConnectionString
        Try
            cnsql = New SqlClient.SqlConnection(strConection)
            cmdsql = New SqlClient.SqlCommand
            With cmdsql
                .CommandType = CommandType.Text
                .CommandText = "delete from compromissos where id = @Id"
                .Parameters.AddWithValue("@Id", nCompromisso)
                .Connection = cnsql
            End With
            cnsql.Open()
            cmdsql.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao apagar compromisso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cnsql.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The chosen colour is the button text and is applied to the model at once. Only compromissos
    ''' (Tooltip starting with a digit) have it saved; a document's colour is worked out from its
    ''' delivery date when it is loaded or moved.
    ''' </summary>
    Private Sub CategoryColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AppCatBlue.Click, AppCatDefault.Click, AppCatGreen.Click, AppCatOrange.Click, AppCatPurple.Click, AppCatYellow.Click, AppCatRed.Click
        Dim bi As ButtonItem = TryCast(sender, ButtonItem)
        Dim view As AppointmentView = TryCast(bi.Parent.Tag, AppointmentView)

        If view IsNot Nothing Then
            view.Appointment.CategoryColor = bi.Text
            If IsNumeric(view.Appointment.Tooltip.Substring(0, 1)) Then
                Actualiza_Cor_Compromisso(bi.Text, view.Appointment.Tooltip.ToString)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the colour name to cor for the row whose id comes before the first space of the
    ''' Tooltip. AddSampleAppointments reads this column back as CategoryColor.
    ''' </summary>
    Private Sub Actualiza_Cor_Compromisso(ByVal Cor As String, ByVal Compromisso As String)
        Dim cnsql As SqlConnection = Nothing
        Dim cmdsql As SqlClient.SqlCommand
        Dim strConection As String
        Dim nCompromisso As String

        nCompromisso = Compromisso.Substring(0, Compromisso.IndexOf(" "))
        strConection = My.Settings.BrirobexConnectionString
        Try
            cnsql = New SqlClient.SqlConnection(strConection)
            cmdsql = New SqlClient.SqlCommand
            With cmdsql
                .CommandType = CommandType.Text
                .CommandText = "update compromissos set cor = @Cor where id = @Id"
                .Parameters.AddWithValue("@Cor", Cor)
                .Parameters.AddWithValue("@Id", nCompromisso)
                .Connection = cnsql
            End With
            cnsql.Open()
            cmdsql.ExecuteNonQuery()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao actualizar compromisso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cnsql.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The "Default" button clears TimeMarkedAs to Nothing, and the other buttons store their own
    ''' text. The marker is kept only in the model and is not written to the database here.
    ''' </summary>
    Private Sub TimeMarker_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AppMarkerBusy.Click, AppMarkerDefault.Click, AppMarkerFree.Click, AppMarkerOutOfOffice.Click, AppMarkerTentative.Click

        Dim bi As ButtonItem = TryCast(sender, ButtonItem)
        Dim view As AppointmentView = TryCast(bi.Parent.Tag, AppointmentView)

        If view IsNot Nothing Then

            If bi.Text.Equals("Default") Then
                view.Appointment.TimeMarkedAs = Nothing
            Else
                view.Appointment.TimeMarkedAs = bi.Text

            End If
        End If

    End Sub
    ''' <summary>
    ''' The code uses -1 to mean that no fixed height is set, which is the value miReset_Click
    ''' writes; the enable rules below read it that way.
    ''' </summary>
    Private Sub AllDayPanelMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

        ' Only enable the Shrink item if the height is currently fixed greater than 20
        ' or is at default height
        AllDayShrinkContextItem.Enabled = CalendarView1.FixedAllDayPanelHeight = -1 OrElse _
        CalendarView1.FixedAllDayPanelHeight > 20

        ' Only enable grow while the fixed height is below 200
        AllDayGrowContextItem.Enabled = CalendarView1.FixedAllDayPanelHeight < 200
        ' Only enable reset if someone has already resized the panel
        AllDayReset.Enabled = CalendarView1.FixedAllDayPanelHeight <> -1

        ' The panel goes into the Tag so the shrink and grow handlers can read its current
        ' PanelHeight.
        AllDayPanelContextMenu.Tag = sender
        ShowContextMenu(AllDayPanelContextMenu)

    End Sub
    ' When someone clicks shrink then set the fixed allday panel height
    ' to control its height
    Private Sub miShrink_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AllDayShrinkContextItem.Click

        ' Steps down by 20 with a floor of 20. Example: a fixed 60 becomes 40 and a fixed 30
        ' becomes 20. With no fixed height, a panel that is now 80 high becomes 60.
        Dim panel As AllDayPanel = TryCast((TryCast(sender, ButtonItem)).Parent.Tag, AllDayPanel)

        If CalendarView1.FixedAllDayPanelHeight = -1 Then

            ' on startup no fixed height was set so set the size to the ActualSize
            CalendarView1.FixedAllDayPanelHeight = panel.PanelHeight - 20

        Else

            ' the user has already resized the panel
            CalendarView1.FixedAllDayPanelHeight = Math.Max(20, CalendarView1.FixedAllDayPanelHeight - 20)

        End If

    End Sub

    Private Sub miGrow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AllDayGrowContextItem.Click

        ' Steps up by 20 with a ceiling of 500. The Grow item is disabled at 200 or more, so from
        ' the menu a fixed 190 can reach 210 and then stops.
        Dim panel As AllDayPanel = TryCast((TryCast(sender, ButtonItem)).Parent.Tag, AllDayPanel)
        If CalendarView1.FixedAllDayPanelHeight = -1 Then

            ' on startup no fixed height was set so set the size to the ActualSize
            CalendarView1.FixedAllDayPanelHeight = panel.PanelHeight + 20

        Else

            ' the user has already resized the panel
            CalendarView1.FixedAllDayPanelHeight = Math.Min(500, CalendarView1.FixedAllDayPanelHeight + 20)

        End If

    End Sub

    Private Sub miReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AllDayReset.Click

        ' Returns to no fixed height, which also disables Reset on the next right click.
        CalendarView1.FixedAllDayPanelHeight = -1

    End Sub
    Private Sub TimeRulerPanelMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

        ShowContextMenu(TimeRulerPanelContextMenu)

    End Sub
    Private Sub miTimeDuration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TimeRulerPanelContextMenu.Click, TimeDuration30.Click, buttonItem6.Click, _
     buttonItem7.Click, buttonItem8.Click, buttonItem9.Click, buttonItem11.Click, buttonItem12.Click, buttonItem13.Click, _
     buttonItem15.Click, buttonItem22.Click, buttonItem16.Click

        ' Shared by the time-ruler duration buttons; each button's text is the slot length, read
        ' as an integer. A sender whose text isn't a number, such as the menu itself, leaves
        ' TimeSlotDuration unchanged.
        Dim bi As ButtonItem = TryCast(sender, ButtonItem)

        Dim duration As Integer

        If Integer.TryParse(bi.Text, duration) Then

            ' Set the duration, chart will refresh autmatically
            CalendarView1.TimeSlotDuration = duration

        End If

    End Sub

    Private Sub TimeLineHeaderPanelMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

        ' In a timeline header, the clicked area picks the period-header menu or the
        ' interval-header menu; any other area opens nothing.
        Dim panel As TimeLineHeaderPanel = TryCast(sender, TimeLineHeaderPanel)

        If panel IsNot Nothing Then

            Dim area As eViewArea = panel.GetViewAreaFromPoint(e.Location)

            If area = eViewArea.InPeriodHeader Then

                InPeriodHeaderMouseUp(e)

            ElseIf area = eViewArea.InIntervalHeader Then

                InIntervalHeaderMouseUp(e)

            End If

        End If

    End Sub

    Private Sub InPeriodHeaderMouseUp(ByVal e As MouseEventArgs)

        ShowContextMenu(PeriodHeaderContextMenu)

    End Sub

    Private Sub InPeriodHeaderHide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InPeriodHeaderHide.Click

        ' Hides the period header; btnIntervalHeaderShow in the interval menu turns it back on.
        CalendarView1.TimeLineShowPeriodHeader = False

    End Sub

    Private Sub btnPeriodMinutes_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnPeriodMinutes.Click

        ' Handles Click but reads Checked, so the period changes only when the button ends up
        ' checked after the click.
        If btnPeriodMinutes.Checked Then

            CalendarView1.TimeLinePeriod = eTimeLinePeriod.Minutes

        End If

    End Sub

    Private Sub btnPeriodHours_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnPeriodHours.Click

        If btnPeriodHours.Checked Then

            CalendarView1.TimeLinePeriod = eTimeLinePeriod.Hours

        End If

    End Sub

    Private Sub btnPeriodDays_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnPeriodDays.Click

        If btnPeriodDays.Checked Then

            CalendarView1.TimeLinePeriod = eTimeLinePeriod.Days

        End If

    End Sub

    Private Sub btnPeriodYears_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnPeriodYears.Click

        If btnPeriodYears.Checked Then

            CalendarView1.TimeLinePeriod = eTimeLinePeriod.Years

        End If

    End Sub

    ' The IntervalHeaderContextMenu contains three items that are always the same,
    ' they are the label-object is the first of three, everything after the third
    ' object is the dynamic interval sub-items.
    ' To start removing items you must start from the bottom and go up to the top
    ' in the example below we count down from the last element to the third element
    Private Sub InIntervalHeaderMouseUp(ByVal e As MouseEventArgs)
        ' First remove all dynamic interval items
        For index As Integer = IntervalHeaderContextMenu.SubItems.Count - 1 To 3 Step -1
            IntervalHeaderContextMenu.SubItems.RemoveAt(index)
        Next index

        ' The Show item and its label appear only while the period header is hidden, so the
        ' interval menu offers the way back after InPeriodHeaderHide_Click.
        lblPeriodHeader2.Visible = Not CalendarView1.TimeLineShowPeriodHeader
        btnIntervalHeaderShow.Visible = Not CalendarView1.TimeLineShowPeriodHeader

        ' Add Interval Items (secondary ticks)
        Select Case CalendarView1.TimeLinePeriod

            Case eTimeLinePeriod.Minutes

                AddIntervalMinutes()

            Case eTimeLinePeriod.Hours

                AddIntervalHours()

            Case eTimeLinePeriod.Days

                AddIntervalDays()

            Case eTimeLinePeriod.Years

                AddIntervalYears()

        End Select

        ShowContextMenu(IntervalHeaderContextMenu)
    End Sub

    ''' <summary>
    ''' Offers only the divisors of 60: 1, 2, 3, 4, 5, 6, 10, 12, 15, 20, 30 and 60.
    ''' </summary>
    Private Sub AddIntervalMinutes()

        For min As Integer = 1 To 60
            ' Only 60/i is an even number add the interval item
            If (60 Mod min = 0) Then
                AddIntervalItem(min)
            End If
        Next min
    End Sub

    ''' <summary>
    ''' Offers only the divisors of 24: 1, 2, 3, 4, 6, 8, 12 and 24.
    ''' </summary>
    Private Sub AddIntervalHours()

        For hrs As Integer = 1 To 24
            ' Only 24/i is an even number add the interval item
            If (24 Mod hrs = 0) Then
                AddIntervalItem(hrs)
            End If
        Next hrs

    End Sub

    ''' <summary>
    ''' Day intervals 1 to 10, then 30, 60, 90, 120, 150 and 180, then 365. The step loop stops
    ''' after 180 because the next value, 210, is past its limit of 199.
    ''' </summary>
    Private Sub AddIntervalDays()

        For days As Integer = 1 To 10
            AddIntervalItem(days)
        Next days

        For days As Integer = 30 To 199 Step 30
            AddIntervalItem(days)
        Next days

        AddIntervalItem(365)

    End Sub

    ''' <summary>
    ''' Year intervals 1 to 10.
    ''' </summary>
    Private Sub AddIntervalYears()

        For years As Integer = 1 To 10
            AddIntervalItem(years)
        Next years

    End Sub

    ' Add items to the CM-Interval item
    Private Sub AddIntervalItem(ByVal i As Integer)
        ' The item's text is the number itself, which bi_IntervalClick parses back; the item equal
        ' to the current TimeLineInterval is shown checked.
        Dim bi As ButtonItem = New ButtonItem("", i.ToString())
        AddHandler bi.Click, AddressOf bi_IntervalClick

        ' If this item is the current interval then set it to checked

        If CalendarView1.TimeLineInterval = i Then

            bi.Checked = True

        End If

        IntervalHeaderContextMenu.SubItems.Add(bi)
    End Sub

    Private Sub bi_IntervalClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Sets TimeLineInterval from the clicked item's text; text that isn't an integer changes
        ' nothing.
        Dim bi As ButtonItem = TryCast(sender, ButtonItem)
        Dim i As Integer

        If Integer.TryParse(bi.Text, i) Then
            ' Set the duration, chart will refresh autmatically
            CalendarView1.TimeLineInterval = i
        End If
    End Sub

    Private Sub btnIntervalHeaderShow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnIntervalHeaderShow.Click
        CalendarView1.TimeLineShowPeriodHeader = True
    End Sub

    ''' <summary>
    ''' Pops the menu at Control.MousePosition, which is in screen coordinates, so the menu opens
    ''' under the pointer whichever calendar part raised the click.
    ''' </summary>
    Private Sub ShowContextMenu(ByVal cm As ButtonItem)

        Dim pos As Point

        ' Get mouse position
        pos = Control.MousePosition

        ' Show popup control
        cm.Popup(pos)

    End Sub

    ''' <summary>
    ''' These three buttons set who the condensed timeline view is shown for: all resources, the
    ''' selected resource, or none.
    ''' </summary>
    Private Sub btnCondensedViewAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCondensedViewAll.Click

        CalendarView1.TimeLineCondensedViewVisibility = eCondensedViewVisibility.AllResources

    End Sub

    Private Sub btnCondensedViewSelected_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCondensedViewSelected.Click

        CalendarView1.TimeLineCondensedViewVisibility = eCondensedViewVisibility.SelectedResource

    End Sub

    Private Sub btnCondensedViewHidden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCondensedViewHidden.Click

        CalendarView1.TimeLineCondensedViewVisibility = eCondensedViewVisibility.Hidden

    End Sub

    Private Sub btnToday_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnToday.Click
        CalendarView1.ShowDate(Date.Today)
    End Sub

    ''' <summary>
    ''' With no complete date selection, the new compromisso runs from today's midnight to 02:30;
    ''' otherwise it takes the selected range. When AddNewAppointment returns an item the calendar
    ''' scrolls to it; Nothing means the prompt was cancelled or the insert failed.
    ''' </summary>
    Private Sub btnNewAppointment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewAppointment.Click, ButtonItem1.Click
        Dim startDate As Date = Date.Today
        Dim endDate As Date = startDate.AddHours(2.5)

        If CalendarView1.DateSelectionStart.HasValue AndAlso CalendarView1.DateSelectionEnd.HasValue Then
            startDate = CalendarView1.DateSelectionStart.Value
            endDate = CalendarView1.DateSelectionEnd.Value
        End If

        Dim a As Appointment = AddNewAppointment(startDate, endDate)
        If a IsNot Nothing Then
            CalendarView1.EnsureVisible(a)
        End If
    End Sub

    ' If the view changes then programmatically select the correct item
    Private Sub calendarView1_SelectedViewChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.Schedule.SelectedViewEventArgs) Handles CalendarView1.SelectedViewChanged
        ' Keeps the toolbar view buttons in step however the view changed, including changes made
        ' from code or by the control itself.
        Select Case e.NewValue
            Case eCalendarView.Day
                ButtonDay.Checked = True

            Case eCalendarView.Week
                ButtonWeek.Checked = True

            Case eCalendarView.Month
                ButtonMonth.Checked = True

            Case eCalendarView.Year
                btnYear.Checked = True

            Case eCalendarView.TimeLine
                btnTimeLine.Checked = True

        End Select


    End Sub
    Private Sub Mapa_Trabalhos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
