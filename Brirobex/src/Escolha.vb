Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' Pick dialog: the rows of one query in a grid, narrowed while typing in Pesquisar (text found
''' anywhere in the searched columns). OK, Enter or a double click closes it with OK on the current
''' row, which the caller reads. PickProdutos, PickCliente and RIsencoesDoc are its subclasses.
''' </summary>
Public Class Escolha

    Protected Consulta As String
    ''' <summary>Columns the search looks in.</summary>
    Protected Pesquisa() As String = New String() {}
    Protected Cabecalhos() As String = New String() {}
    Private Dados As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Escolha_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dados = New DataTable
        Try
            Dim da As New SqlDataAdapter(Consulta, My.Settings.BrirobexConnectionString)
            da.Fill(Dados)
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO - " & ex.Message)
            MessageBox.Show("Erro ao consultar os dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        DgvEscolha.DataSource = Dados.DefaultView
        For Each c As String In Cabecalhos
            Dim col As DataGridViewColumn = DgvEscolha.Columns(c.Split(":"c)(0))
            If col IsNot Nothing Then col.HeaderText = c.Split(":"c)(1)
        Next
        TxtPesquisa.Select()
    End Sub

    Private Sub Escolha_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
    End Sub

    Private Sub TxtPesquisa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPesquisa.TextChanged
        ' Quotes are doubled and the LIKE wildcards bracketed, so the text is searched as typed.
        Dim texto As String = TxtPesquisa.Text.Trim.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
        Dim filtros As New List(Of String)
        If texto.Length > 0 Then
            For Each coluna As String In Pesquisa
                filtros.Add("CONVERT([" & coluna & "], 'System.String') LIKE '%" & texto & "%'")
            Next
        End If
        Dados.DefaultView.RowFilter = String.Join(" OR ", filtros)
    End Sub

    Private Sub TxtPesquisa_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TxtPesquisa.KeyDown
        ' The arrows move through the grid without leaving the search box.
        If e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up Then
            Dim cm As CurrencyManager = CType(Me.BindingContext(Dados.DefaultView), CurrencyManager)
            cm.Position += If(e.KeyCode = Keys.Down, 1, -1)
            e.Handled = True
        End If
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        If DgvEscolha.CurrentRow Is Nothing Then
            MessageBox.Show("Seleccione uma linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Escolhido(DgvEscolha.CurrentRow)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>Keeps what the caller reads from the chosen row.</summary>
    Protected Overridable Sub Escolhido(ByVal linha As DataGridViewRow)
    End Sub

    Private Sub DgvEscolha_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DgvEscolha.CellDoubleClick
        If e.RowIndex >= 0 Then BtnOK.PerformClick()
    End Sub

End Class
