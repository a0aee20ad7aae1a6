Imports System.Reflection

''' <summary>
''' Answers the message boxes the program shows while a test runs. A WinForms timer on the test's
''' thread ticks inside each box's own modal loop: it records the box's text, lets the test look
''' at the program's state while the box is open, and clicks the button of the wanted answer.
''' </summary>
Public NotInheritable Class MessageBoxes
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private ReadOnly _timer As New Timer With {.Interval = 50}
    Private ReadOnly _answer As DialogResult
    Private ReadOnly _whileOpen As Action(Of String)

    Public ReadOnly Property Texts As New List(Of String)

    Public Sub New(Optional answer As DialogResult = DialogResult.OK, Optional whileOpen As Action(Of String) = Nothing)
        _answer = answer
        _whileOpen = whileOpen
        AddHandler _timer.Tick, AddressOf Reply
        _timer.Start()
    End Sub

    Private Sub Reply(sender As Object, e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible).ToList()
            Dim text = CStr(box.GetType().GetField("msgbox_text", Flags).GetValue(box))
            If Texts.Count > 0 AndAlso Texts.Last() Is text Then Continue For
            Texts.Add(text)
            If _whileOpen IsNot Nothing Then _whileOpen(text)
            Dim buttons = CType(box.GetType().GetField("buttons", Flags).GetValue(box), Button()).Where(Function(b) b IsNot Nothing).ToList()
            Dim button = If(buttons.FirstOrDefault(Function(b) b.DialogResult = _answer), buttons.First())
            button.PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub

End Class

''' <summary>
''' No message box may wait forever for a user who isn't there: a background watchdog answers any
''' box that stays open longer than a test waits for one (with its first button), so that a test
''' which didn't expect it fails on what it checks instead of hanging the whole run.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly)>
Public NotInheritable Class AnswerForgottenMessageBoxesAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Private Shared _watchdog As Threading.Thread

    Public Overrides Sub Before(methodUnderTest As MethodInfo)
        If _watchdog IsNot Nothing Then Return
        _watchdog = New Threading.Thread(AddressOf Watch) With {.IsBackground = True}
        _watchdog.Start()
    End Sub

    Private Shared Sub Watch()
        Dim seen As New Dictionary(Of Form, Date)
        Do
            Threading.Thread.Sleep(1000)
            Try
                For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible).ToList()
                    If Not seen.ContainsKey(box) Then seen(box) = Now
                    If (Now - seen(box)).TotalSeconds < 20 Then Continue For
                    Dim button = CType(box.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box), Button()).First(Function(b) b IsNot Nothing)
                    Console.Error.WriteLine("Unanswered message box closed: " & CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                    box.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
                    seen.Remove(box)
                Next
            Catch ex As InvalidOperationException
                ' The list of open forms changed while it was read: look again next time.
            End Try
        Loop
    End Sub

End Class
