Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox
''' <summary>
''' Bank deposit slip: lists the customers' cheques not yet deposited (by cheque date) and deposits
''' the selected ones in the chosen bank: the slip (TALAO_DEPOSITO_CB/LN) is saved, the receipts are
''' marked deposited, and the slip can be printed and its scanned copy attached.
''' </summary>
Public Class TalaoDeposito
    Inherits ListagemPeriodo

    Friend LblBanco As New Label With {.Text = "Banco :", .AutoSize = True, .Margin = New Padding(3, 8, 3, 3)}
    Friend WithEvents CboBanco As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 160}
    Friend WithEvents BtnDepositar As New Button With {.Text = "Depositar", .Size = New Size(75, 24)}

    ''' <summary>
    ''' Initialises the period listing for this slip: the Valor column is set as the total column,
    ''' the start date defaults to one year back so older undeposited cheques still appear, and the
    ''' bank selector and deposit button are added to the filter panel.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Text = "Talão de Depósito"
        ColunaTotal = "Valor"
        LblFiltro.Text = "Cliente / Cheque :"
        DtpInicio.Value = Date.Today.AddYears(-1)
        PnlFiltros.Controls.AddRange(New Control() {LblBanco, CboBanco, BtnDepositar})
    End Sub

    Private Sub TalaoDeposito_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Users whose level text begins with "3" can see the listing but cannot deposit.
        BtnDepositar.Enabled = Principal.User_Level.Text.Substring(0, 1) <> "3"
        Dim bancos As New DataTable
        Try
            ' Only active banks are loaded, in name order. If the read fails, the table stays
            ' empty, so the combo has no banks and the deposit click will refuse to run.
            Dim da As New SqlDataAdapter("SELECT Nome FROM BANCOS WHERE ACTIVO = 1 ORDER BY Nome", My.Settings.BrirobexConnectionString)
            da.Fill(bancos)
        Catch ex As Exception
            MessageBox.Show("Erro ao ler os bancos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        For Each r As DataRow In bancos.Rows
            CboBanco.Items.Add(r("Nome").ToString)
        Next
        ' Preselecting the first bank keeps CboBanco.Text non-empty whenever any bank exists.
        If CboBanco.Items.Count > 0 Then CboBanco.SelectedIndex = 0
        Actualiza()
    End Sub

    Protected Overrides Function Consulta() As String
        Return "SELECT p.Codigo AS Recibo, p.Cod_Cliente AS Cliente, p.Nome_Cliente AS Nome, p.Num_Cheque AS Cheque, p.Banco,
    p.DataCheque AS Data_Cheque, p.Valor_Pagamento AS Valor
FROM PAGAMENTO_AUTO_CLI_CB p
WHERE ISNULL(p.PaymentStatus, 'N') <> 'A' AND p.Cheque = 1 AND ISNULL(p.Depositado, 0) = 0
    AND p.DataCheque >= @DataInicio AND p.DataCheque < DATEADD(DAY, 1, @DataFim)
    AND (@Filtro = '' OR p.Cod_Cliente LIKE '%' + @Filtro + '%' OR p.Nome_Cliente LIKE '%' + @Filtro + '%' OR p.Num_Cheque LIKE '%' + @Filtro + '%')
ORDER BY p.DataCheque, p.Codigo"
    End Function

    Private Sub BtnDepositar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDepositar.Click
        If DgvListagem.SelectedRows.Count = 0 Then
            MessageBox.Show("Tem de seleccionar os cheques a depositar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If CboBanco.Text.Length = 0 Then
            MessageBox.Show("Tem de escolher o banco do depósito!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The confirmation reports the number of selected rows, so the user sees how many cheques
        ' will be deposited.
        If MessageBox.Show("Depositar " & DgvListagem.SelectedRows.Count & " cheque(s) no banco " & CboBanco.Text & "?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        Dim id As Long
        Dim codigo As String
        Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
            cn.Open()
            ' One transaction covers the header, every line and every Depositado flag, so a
            ' failure at any step leaves no partial slip and no cheque marked.
            Dim tr As SqlTransaction = cn.BeginTransaction()
            Try
                ' The header is inserted with an empty Codigo because the code depends on the new
                ' identity, which SCOPE_IDENTITY returns in the same batch.
                Dim cmd As New SqlCommand("INSERT INTO TALAO_DEPOSITO_CB (Codigo, DataEmissao, Banco) VALUES ('', @Data, @Banco); SELECT CAST(SCOPE_IDENTITY() AS BIGINT)", cn, tr)
                cmd.Parameters.Add("@Data", SqlDbType.DateTime).Value = Date.Today
                cmd.Parameters.Add("@Banco", SqlDbType.VarChar, 100).Value = CboBanco.Text
                id = CLng(cmd.ExecuteScalar())
                ' For example, identity 57 gives "TD " followed by the current year, "/57".
                codigo = "TD " & Date.Today.Year & "/" & id
                cmd = New SqlCommand("UPDATE TALAO_DEPOSITO_CB SET Codigo = @Codigo WHERE ID = @ID", cn, tr)
                cmd.Parameters.Add("@Codigo", SqlDbType.VarChar, 20).Value = codigo
                cmd.Parameters.Add("@ID", SqlDbType.BigInt).Value = id
                cmd.ExecuteNonQuery()
                ' For each selected cheque, one batch inserts the line, marks the receipt
                ' deposited and adds the amount to the header total. ISNULL covers the first line,
                ' when Valor is still null. For example, cheques of 100 and 250 leave the header
                ' Valor at 350.
                For Each row As DataGridViewRow In DgvListagem.SelectedRows
                    cmd = New SqlCommand("INSERT INTO TALAO_DEPOSITO_LN (ID_CB, Pagamento, Num_Cheque, Banco, Data_Cheque, Valor) VALUES (@ID, @Pagamento, @Num_Cheque, @Banco, @Data_Cheque, @Valor); " &
                                         "UPDATE PAGAMENTO_AUTO_CLI_CB SET Depositado = 1 WHERE Codigo = @Pagamento; UPDATE TALAO_DEPOSITO_CB SET Valor = ISNULL(Valor, 0) + @Valor WHERE ID = @ID", cn, tr)
                    cmd.Parameters.Add("@ID", SqlDbType.BigInt).Value = id
                    cmd.Parameters.Add("@Pagamento", SqlDbType.VarChar, 20).Value = row.Cells("Recibo").Value
                    cmd.Parameters.Add("@Num_Cheque", SqlDbType.VarChar, 50).Value = row.Cells("Cheque").Value
                    cmd.Parameters.Add("@Banco", SqlDbType.VarChar, 100).Value = row.Cells("Banco").Value
                    cmd.Parameters.Add("@Data_Cheque", SqlDbType.DateTime).Value = row.Cells("Data_Cheque").Value
                    cmd.Parameters.Add("@Valor", SqlDbType.Decimal).Value = row.Cells("Valor").Value
                    cmd.ExecuteNonQuery()
                Next
                tr.Commit()
            Catch ex As Exception
                tr.Rollback()
                Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & ex.Message)
                MessageBox.Show("Erro ao gravar o talão de depósito!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
        End Using
        ' The slip is logged only after a successful commit.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - GRAVADO - " & codigo)
        ' Refreshing removes the deposited cheques from the list, since the query excludes
        ' Depositado = 1.
        Actualiza()

        If MessageBox.Show("Talão de depósito " & codigo & " gravado. Deseja imprimir o talão?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' AbreRelatorio may return Nothing, and then printing is skipped silently. The report
            ' receives the header ID.
            Dim report As FastReport.Report = AbreRelatorio("TalaoDeposito")
            If report IsNot Nothing Then
                report.SetParameterValue("ID", id)
                report.Show()
                report.Dispose()
            End If
        End If
        If MessageBox.Show("Deseja anexar o talão digitalizado?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The attachment dialog opens in "Inserir" mode for the new slip, keyed by its ID as a
            ' string.
            Dim anexos As New Imagens_Taloes_Deposito("Inserir", CStr(id))
            anexos.ShowDialog()
        End If
    End Sub
End Class
