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
