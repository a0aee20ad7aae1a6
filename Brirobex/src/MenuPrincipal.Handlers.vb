Partial Public Class MenuPrincipal

    ''' <summary>Repeats the online-orders check of Load (the toast comes from the check).</summary>
    Private Sub EncOnlineTimer_Tick(sender As Object, e As EventArgs) Handles EncOnlineTimer.Tick
        PanelEx1.Visible = Verifica_Encomendas_Online() > 0
    End Sub

    Private Sub PanelEx1_Click(sender As Object, e As EventArgs) Handles PanelEx1.Click, LabelX16.Click
        Principal.ButtonItem83.RaiseClick()
    End Sub

    ''' <summary>
    ''' Customer cheques to deposit: the cheques screen; its "Depositar" (Cancel) opens the deposit
    ''' slip.
    ''' </summary>
    Private Sub LabelX1_Click(sender As Object, e As EventArgs) Handles LabelX1.Click
        Using frm As New Verifica_Cheques
            If frm.ShowDialog() = DialogResult.Cancel Then Principal.ButtonItem81.RaiseClick()
        End Using
    End Sub

    ''' <summary>Supplier cheques to be cashed: the supplier payments, where the cheques are.</summary>
    Private Sub LabelX6_Click(sender As Object, e As EventArgs) Handles LabelX6.Click
        Principal.ButtonItem62.RaiseClick()
    End Sub

    ''' <summary>
    ''' Bills due today, tomorrow and in three days: the bills report the alert e-mail sends,
    ''' shown on screen.
    ''' </summary>
    Private Sub LabelX9_Click(sender As Object, e As EventArgs) Handles LabelX9.Click
        Dim Report As New FastReport.Report
        Try
            Report.Load(My.Settings.Reports.ToString & "\RepLetras.frx")
            For i As Integer = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        Report.SetParameterValue("DataHoje", Date.Today.ToString("dd-MM-yyyy"))
        Report.SetParameterValue("DataAmanha", Date.Today.AddDays(1).ToString("dd-MM-yyyy"))
        Report.SetParameterValue("Data3Dias", Date.Today.AddDays(3).ToString("dd-MM-yyyy"))
        Report.Show()
    End Sub

    ''' <summary>The fourth alert (collections): the customer debt control.</summary>
    Private Sub LabelX12_Click(sender As Object, e As EventArgs) Handles LabelX12.Click
        Principal.ButtonItem74.RaiseClick()
    End Sub

    ''' <summary>Items at minimum stock: Principal's minimum stock report.</summary>
    Private Sub LabelX15_Click(sender As Object, e As EventArgs) Handles LabelX15.Click
        Principal.ButtonItem93.RaiseClick()
    End Sub

    ''' <summary>The "Stock" shortcut of the products panel.</summary>
    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click
        Principal.BtnItemStock.RaiseClick()
    End Sub

End Class
