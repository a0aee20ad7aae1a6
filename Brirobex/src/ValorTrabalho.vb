''' <summary>
''' Numeric-entry dialog whose box starts at 0 and is refilled with 0 whenever it is emptied.
''' Keystrokes are limited to digits, comma and control keys, and a period becomes a comma. Enter
''' accepts the value only when it holds at most one comma; otherwise it warns and resets. Closing
''' writes a log line with user and time.
''' </summary>
Public Class ValorTrabalho
    Private Sub ValorTrabalho_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub ValorTrabalho_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Principal.Refresh()

        Me.TextBox1.Text = "0"
        Me.TextBox1.Focus()
        Me.TextBox1.SelectAll()
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If "0123456789,.".IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        ' The period is swallowed and a comma is sent as a new keystroke, which passes back
        ' through this handler and gets past the filter.
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If
        If e.KeyChar = Convert.ToChar(13) Then
            Select Case CInt(Conta_Virgulas(Me.TextBox1.Text))
                Case 0, 1
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Case Else
                    BrirobexComponents.MessageBox.Show("Valor inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.TextBox1.Text = "0"
                    Me.TextBox1.SelectAll()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' For each position i, IndexOf finds the next comma at or after i, and a hit counts only when
    ''' it differs from the previous one, so each comma counts once; "1,2,3" gives hits 1,1,3,3,-1
    ''' and returns 2, and an empty string returns 0.
    ''' </summary>
    Private Function Conta_Virgulas(ByVal Valor As String)
        Dim c As Char = ","
        Dim Cnt As Integer = 0
        Dim ii As Integer = -1
        Dim lasti As Integer = -1
        Dim i As Integer = 0
        While i < Valor.Length
            ii = Valor.IndexOf(c, i)
            If ii <> lasti And ii <> -1 Then
                Cnt += 1
            End If
            i += 1
            lasti = ii
        End While
        Return Cnt
    End Function

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged
        If Me.TextBox1.Text.Length = 0 Then
            Me.TextBox1.Text = "0"
            ' Selecting the 0 lets the next typed digit replace it instead of being appended.
            Me.TextBox1.SelectAll()
        End If
    End Sub
End Class
