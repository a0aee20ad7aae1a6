Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' The issued transport documents (GR 7, GT 8, GA 15, GD 19 and 20) that have no AT code yet:
''' the codes the tax authority gave them (when the guides were communicated outside the program)
''' are typed in the grid and Gravar Códigos stores each with the guide, marking it as sent
''' (SentAT, also of its final copy). GuiasAT_wbs communicates them through the web service instead.
''' </summary>
Public Class GuiasAT

    Protected Dados As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub GuiasAT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Actualiza()
    End Sub

    Private Sub GuiasAT_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
    End Sub

    Public Sub Actualiza()
        Dados = New DataTable
        Try
            Call New SqlDataAdapter("SELECT Codigo_Auto, Codigo, Tipo_Doc, DataEmissao, Nome_Cliente, ISNULL(ATDocCodeID, '') AS ATDocCodeID FROM DOCUMENTO_CB " &
                                    "WHERE Tipo_Doc IN (7, 8, 15, 19, 20) AND EMITIR = 1 AND ISNULL(InvoiceStatus, 'N') <> 'A' " &
                                    "AND ISNULL(ATDocCodeID, 'VAZIO') IN ('', 'VAZIO') ORDER BY DataEmissao, Codigo", My.Settings.BrirobexConnectionString).Fill(Dados)
        Catch ex As Exception
            MessageBox.Show("Erro ao ler as guias!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        For Each r As DataRow In Dados.Rows
            If r("ATDocCodeID").ToString = "VAZIO" Then r("ATDocCodeID") = ""
        Next
        Dados.AcceptChanges()
        DataGridView1.DataSource = Dados
        DataGridView1.Columns("Codigo_Auto").Visible = False
        DataGridView1.Columns("Tipo_Doc").Visible = False
        DataGridView1.Columns("Codigo").HeaderText = "Guia"
        DataGridView1.Columns("DataEmissao").HeaderText = "Data"
        DataGridView1.Columns("Nome_Cliente").HeaderText = "Entidade"
        DataGridView1.Columns("ATDocCodeID").HeaderText = "Código AT"
        For Each col As DataGridViewColumn In DataGridView1.Columns
            col.ReadOnly = Not (col.Name = "ATDocCodeID" AndAlso BtnGravar.Visible)
        Next
    End Sub

    ''' <summary>Stores the AT code of a guide and marks it, and its final copy, as sent.</summary>
    Protected Shared Sub GravaCodigo(ByVal id As Long, ByVal codigo As String, ByVal codigoAT As String)
        Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmd As New SqlCommand("UPDATE DOCUMENTO_CB SET ATDocCodeID = @ATDocCodeID, SentAT = 1 WHERE Codigo_Auto = @Id; " &
                                      "UPDATE DOCFINAL_CB SET SentAT = 1 WHERE Codigo = @Codigo", cn)
            cmd.Parameters.AddWithValue("@ATDocCodeID", codigoAT)
            cmd.Parameters.AddWithValue("@Id", id)
            cmd.Parameters.AddWithValue("@Codigo", codigo)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        ' The final copy's row signature covers SentAT, so it is signed again, as issuing signs it.
        If Not Model.DocFinalCbTable.SignAgain(My.Settings.BrirobexConnectionString, codigo) Then Throw New Exception("Erro ao assinar o documento final " & codigo & "!")
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ Códigos AT - " & codigo & " => " & codigoAT)
    End Sub

    Private Sub BtnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGravar.Click
        Me.Validate()
        DataGridView1.EndEdit()
        Dim gravados As Integer = 0
        Try
            For Each r As DataRow In Dados.Rows
                If r.RowState = DataRowState.Modified AndAlso r("ATDocCodeID").ToString.Trim.Length > 0 Then
                    GravaCodigo(CLng(r("Codigo_Auto")), r("Codigo").ToString, r("ATDocCodeID").ToString.Trim)
                    gravados += 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Erro ao gravar os códigos AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        MessageBox.Show(gravados & " código(s) AT gravado(s).", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Actualiza()
    End Sub

    Private Sub BtnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnActualizar.Click
        Actualiza()
    End Sub

End Class
