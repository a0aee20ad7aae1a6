Partial Public Class Ordem_Prod_Man

    ''' <summary>
    ''' Manual production orders: the orders with their lines, and the customers, products and
    ''' warehouses they are written from.
    ''' </summary>
    Private Sub Ordem_Prod_Man_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        Principal.Refresh()
        Try
            ' All six fills share one Try. The first that throws skips every fill after it, so
            ' those tables stay empty behind a single warning.
            Me.ABRVDOCSTableAdapter.Fill(Me.BrirobexDataSet.ABRVDOCS)
            Me.CLIENTESTableAdapter.Fill(Me.BrirobexDataSet.CLIENTES)
            Me.PRODUTOSTableAdapter.Fill(Me.BrirobexDataSet.PRODUTOS)
            Me.ARMAZENSTableAdapter.Fill(Me.BrirobexDataSet.ARMAZENS)
            Me.ORDEM_PROD_MAN_CBTableAdapter.Fill(Me.BrirobexDataSet.ORDEM_PROD_MAN_CB)
            Me.ORDEM_PROD_MAN_LNTableAdapter.Fill(Me.BrirobexDataSet.ORDEM_PROD_MAN_LN)
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao carregar ordens de produção!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        ' Only the first character of the user level text is tested, and level "3" disables save
        ' and add. The check is outside the Try, so an empty level text makes Substring throw out
        ' of Load.
        If Principal.User_Level.Text.Substring(0, 1) = "3" Then
            Me.ORDEM_PROD_MAN_CBBindingNavigatorSaveItem.Enabled = False
            Me.BindingNavigatorAddNewItem.Enabled = False
        End If
    End Sub

    Private Sub Ordem_Prod_Man_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The line reads "user : short date - long time @ form title - FECHAR". Both date and time
        ' are written in the current culture's formats.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>Saves the order, then its lines (which take the order's new number).</summary>
    Private Sub ORDEM_PROD_MAN_CBBindingNavigatorSaveItem_Click(sender As Object, e As EventArgs) Handles ORDEM_PROD_MAN_CBBindingNavigatorSaveItem.Click
        Try
            ' Validate and both EndEdit calls commit the values still being edited in the controls
            ' and binding sources. Without them, the row in edit would be left out of the Updates
            ' below.
            Me.Validate()
            Me.ORDEM_PROD_MAN_CBBindingSource.EndEdit()
            Me.ORDEM_PROD_MAN_LNBindingSource.EndEdit()
            Me.ORDEM_PROD_MAN_CBTableAdapter.Update(Me.BrirobexDataSet.ORDEM_PROD_MAN_CB)
            ' The two Updates run separately. If the lines fail after the order was written, the
            ' order stays saved and only the error message appears.
            Me.ORDEM_PROD_MAN_LNTableAdapter.Update(Me.BrirobexDataSet.ORDEM_PROD_MAN_LN)
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao gravar a ordem de produção!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Leaving here skips the log line below, so only saves that succeed are logged.
            Exit Sub
        End Try
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Gravar Ordem : " & Me.CodigoTextBox.Text)
    End Sub

End Class
