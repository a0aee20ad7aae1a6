' Lets one PrintPages handler draw every page in a single call on a background thread. Each
' PrintPage stores its arguments, wakes that thread (starting it on the first page) and blocks on
' W1. NextPage sets HasMorePages, releases W1 and waits on W2 for the next page; when the handler
' returns, RaisePPE releases W1 once more.
Imports System.Drawing.Printing
Imports System.Threading

Public Class PrntDoc
   Inherits PrintDocument
   
   Private SavedSender As Object
   Private SavedE As PrintPageEventArgs
   Private T As Thread
   Private W1, W2 As EventWaitHandle
   
   Public Event PrintPages (ByVal sender As Object, ByRef e As PrintPageEventArgs)
   
   Private Sub PrntDoc_BeginPrint _
    (ByVal sender As Object, ByVal e As PrintEventArgs) _
    Handles Me.BeginPrint
      T = New Thread(AddressOf RaisePPE)
      T.IsBackground = True
      W1 = New EventWaitHandle(False, EventResetMode.AutoReset)
      W2 = New EventWaitHandle(False, EventResetMode.AutoReset)
   End Sub
   
   Private Sub PrntDoc_EndPrint _
    (ByVal sender As Object, ByVal e As PrintEventArgs) _
    Handles Me.EndPrint
      W1.Close()
      W2.Close()
   End Sub
   
   Private Sub PrntDoc_PrintPage _
    (ByVal sender As Object, ByVal e As PrintPageEventArgs) _
    Handles Me.PrintPage
      SavedSender = sender
      SavedE = e
      W2.Set()
      ' On the first page nothing waits on W2 yet, so its signal is cleared before the thread
      ' starts.
      If Not T.IsAlive Then
         W2.Reset()
         T.Start()
      End If
      W1.WaitOne()
      e = SavedE
   End Sub

   'NextPage is called to set the HasMorePages property
   'to True and force a callback to PrntDoc_PrintPage
   Public Sub NextPage()
      SavedE.HasMorePages = True
      W1.Set()
      W2.WaitOne()
   End Sub
   
   Private Sub RaisePPE()
      RaiseEvent PrintPages (SavedSender, SavedE)
      W1.Set()
   End Sub
End Class
