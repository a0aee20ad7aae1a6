''' <summary>
''' A form that lists undeposited cheque payments dated today or earlier and colours the overdue
''' ones red. On load it runs one parameterised query into a DataSet, binds the grid to the result
''' and formats the grid's columns by position. One button toggles the form between a compact and an
''' expanded size. The other two close the form with OK or Cancel for whoever opened it.
''' </summary>
Public Class Verifica_Cheques

    Private Sub ButtonX3_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX3.Click

        ' The toggle keys on the exact height of 170. Any other height, even one the user drags
        ' to, collapses the form to 170 by 510.
        If Me.Height = 170 Then

            Me.Height = 330
            Me.Width = 720
            Me.CenterToScreen()

        Else

            Me.Height = 170
            Me.Width = 510
            Me.CenterToScreen()

        End If

    End Sub

    Private Sub ButtonX2_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX2.Click

        ' The caller reads DialogResult to tell the OK button from the Cancel button.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()


    End Sub

    Private Sub ButtonX1_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX1.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub Verifica_Cheques_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Today's date becomes a string in the current culture. SQL parses it with CONVERT style
        ' 105 (dd-mm-yyyy), and CDate parses it again below.
        Dim hoje As String = Date.Today.Date

        Dim strconnection As String = My.Settings.BrirobexConnectionString
        Dim Adap_Dados_Cheques As SqlClient.SqlDataAdapter
        Dim Con_Dados_Cheques As SqlClient.SqlConnection
        Dim sql As String

        Con_Dados_Cheques = New SqlClient.SqlConnection(strconnection)

        Dim dsCheques As New DataSet

        ' Cheques dated before today skip PaymentStatus 'A', while cheques dated today are listed
        ' whatever their status. The two date conditions never overlap, so UNION ALL adds no
        ' duplicate rows.
        sql = "SELECT Codigo, Nome_Cliente as Cliente, Num_Cheque as Cheque,DataCheque,Valor_Pagamento as Valor FROM PAGAMENTO_AUTO_CLI_CB WHERE PaymentStatus <> 'A' AND (Cheque = 1) AND Depositado = 0 and DataCheque < CONVERT(SMALLDATETIME, @hoje, 105) union all SELECT Codigo, Nome_Cliente as Cliente, Num_Cheque as Cheque,DataCheque,Valor_Pagamento as Valor FROM PAGAMENTO_AUTO_CLI_CB WHERE (Cheque = 1) AND Depositado = 0 and DataCheque = CONVERT(SMALLDATETIME, @hoje, 105)"

        Adap_Dados_Cheques = New SqlClient.SqlDataAdapter(sql, Con_Dados_Cheques)
        Adap_Dados_Cheques.SelectCommand.Parameters.AddWithValue("@hoje", hoje)

        Adap_Dados_Cheques.Fill(dsCheques, "PAGAMENTO_AUTO_CLI_CB")

        DataGridViewX1.DataSource = dsCheques.Tables("PAGAMENTO_AUTO_CLI_CB")

        ' Column indexes follow the SELECT order: 0 Codigo, 1 Cliente, 2 Cheque, 3 DataCheque, 4
        ' Valor.
        DataGridViewX1.Columns(0).Width = 80

        DataGridViewX1.Columns(2).Width = 80
        DataGridViewX1.Columns(3).Width = 80

        DataGridViewX1.Columns(4).Width = 80

        DataGridViewX1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        DataGridViewX1.Columns(3).DefaultCellStyle.Format = "d"
        DataGridViewX1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DataGridViewX1.Columns(4).DefaultCellStyle.Format = "C2"
        DataGridViewX1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        If DataGridViewX1.RowCount <> 0 Then
            For i As Integer = 0 To DataGridViewX1.RowCount - 1 Step 1

                ' Only rows dated strictly before today turn red. For example, a cheque dated the
                ' 9th is red on the 10th, while a cheque dated the 10th keeps the default colour.
                If CDate(hoje) > CDate(DataGridViewX1.Rows(i).Cells(3).Value.ToString()) Then

                    DataGridViewX1.Rows(i).Cells(0).Style.ForeColor = System.Drawing.Color.Red
                    DataGridViewX1.Rows(i).Cells(1).Style.ForeColor = System.Drawing.Color.Red
                    DataGridViewX1.Rows(i).Cells(2).Style.ForeColor = System.Drawing.Color.Red
                    DataGridViewX1.Rows(i).Cells(3).Style.ForeColor = System.Drawing.Color.Red
                    DataGridViewX1.Rows(i).Cells(4).Style.ForeColor = System.Drawing.Color.Red


                End If

            Next
        End If
        


    End Sub
End Class
