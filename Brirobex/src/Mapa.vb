Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' The map of a customer's or supplier's address, which the caller leaves in Principal.Rua,
''' Localidade, CodPostal and Cidade: the address can be corrected and Ver no Mapa opens it in the
''' map site, in the default browser.
''' </summary>
Public Class Mapa

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Mapa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        Dim partes As New List(Of String)
        For Each parte As String In New String() {Principal.Rua, Principal.Localidade, (Principal.CodPostal & " " & Principal.Cidade)}
            If parte IsNot Nothing AndAlso parte.Trim.Length > 0 Then partes.Add(parte.Trim)
        Next
        MoradaTextBox.Text = String.Join(vbCrLf, partes)
    End Sub

    Private Sub Mapa_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>The search address of the map site for the address in the box.</summary>
    Public Function Endereco() As String
        Dim morada As String = String.Join(", ", MoradaTextBox.Lines.Where(Function(l) l.Trim.Length > 0).Select(Function(l) l.Trim))
        Return "https://www.openstreetmap.org/search?query=" & Uri.EscapeDataString(morada)
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If MoradaTextBox.Text.Trim.Length = 0 Then
            MessageBox.Show("A morada está vazia!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            Process.Start(Endereco())
        Catch ex As Exception
            MessageBox.Show("Não foi possível abrir o mapa!" & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class
