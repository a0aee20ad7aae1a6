Imports System.Data.SqlClient
Imports System.IO
Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' The image of a document line (IMAGENS_LINHA, by the line's Codigo_Auto), which the document
''' prints with the line. "Inserir" picks an image file and stores it, also in the line's own
''' IMAGEM (which removing sets to ' '), and closes with OK; "Consulta" shows it.
''' </summary>
Public Class Imagem_Linha

    ''' <summary>
    ''' Holds "Inserir" or "Consulta" as passed. Only "Consulta" loads a stored image and only
    ''' "Inserir" shows the open and save buttons, so any other value does neither.
    ''' </summary>
    Private ReadOnly Modo As String
    Private ReadOnly IdLinha As Long
    ''' <summary>
    ''' Ficheiro and NomeFicheiro are set together by Abre and read by BtnGravar_Click. They stay
    ''' Nothing until an image has been opened.
    ''' </summary>
    Private Ficheiro As Byte()
    Private NomeFicheiro As String

    Public Sub New(ByVal mode As String, ByVal idLinha As String)
        InitializeComponent()
        Modo = mode
        ' Val reads the leading number of the text, so "12x" gives 12 and non-numeric text gives
        ' 0.
        Me.IdLinha = CLng(Val(idLinha))
        BtnAbrir.Visible = (mode = "Inserir")
        BtnGravar.Visible = (mode = "Inserir")
    End Sub

    Private Sub Imagem_Linha_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Imagem da Linha " & IdLinha
        If Modo <> "Consulta" Then Exit Sub
        Dim imagem As Object = Nothing
        Try
            Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
                ' A line may have several stored images, and the one with the highest ID is shown.
                Dim cmd As New SqlCommand("SELECT TOP 1 Imagem FROM IMAGENS_LINHA WHERE Id_Linha = @IdLinha ORDER BY ID DESC", cn)
                cmd.Parameters.AddWithValue("@IdLinha", IdLinha)
                cn.Open()
                imagem = cmd.ExecuteScalar()
            End Using
            ' ExecuteScalar gives Nothing when there is no row and DBNull when the column is null.
            ' Both cases mean the line has no image.
            If imagem Is Nothing OrElse IsDBNull(imagem) Then
                MessageBox.Show("Esta linha não tem imagem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Stored bytes that are not a valid image make FromStream throw, which the catch
                ' reports.
                PictureBox1.Image = Image.FromStream(New MemoryStream(CType(imagem, Byte())))
            End If
        Catch ex As Exception
            MessageBox.Show("Erro ao ler a imagem da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub Imagem_Linha_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
    End Sub

    ''' <summary>Shows the image of a file and keeps its bytes for Gravar; False if it is not an image.</summary>
    Public Function Abre(ByVal caminho As String) As Boolean
        Try
            Dim bytes As Byte() = File.ReadAllBytes(caminho)
            ' The file is decoded before its bytes are kept. A file that is not an image therefore
            ' leaves any earlier selection and the save button unchanged.
            PictureBox1.Image = Image.FromStream(New MemoryStream(bytes))
            Ficheiro = bytes
            NomeFicheiro = Path.GetFileName(caminho)
        Catch ex As Exception
            MessageBox.Show("O ficheiro escolhido não é uma imagem!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
        BtnGravar.Enabled = True
        Return True
    End Function

    Private Sub BtnAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAbrir.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then Abre(OpenFileDialog1.FileName)
    End Sub

    Private Sub BtnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGravar.Click
        Try
            Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
                cn.Open()
                ' The IMAGENS_LINHA insert and the DOCUMENTO_LN.IMAGEM update share one
                ' transaction, so both are written or neither. An exception disposes the
                ' transaction without a commit, which rolls it back.
                Using tr As SqlTransaction = cn.BeginTransaction()
                    Dim cmd As New SqlCommand("INSERT INTO IMAGENS_LINHA (Id_Linha, Imagem, Ficheiro, FileType) VALUES (@IdLinha, @Imagem, @Ficheiro, @FileType)", cn, tr)
                    cmd.Parameters.AddWithValue("@IdLinha", IdLinha)
                    cmd.Parameters.Add("@Imagem", SqlDbType.Image).Value = Ficheiro
                    cmd.Parameters.AddWithValue("@Ficheiro", NomeFicheiro)
                    ' FileType keeps the extension with its dot, so "foto.png" gives ".png".
                    cmd.Parameters.AddWithValue("@FileType", Path.GetExtension(NomeFicheiro))
                    cmd.ExecuteNonQuery()
                    cmd = New SqlCommand("UPDATE DOCUMENTO_LN SET IMAGEM = @Imagem WHERE CODIGO_AUTO = @IdLinha", cn, tr)
                    cmd.Parameters.AddWithValue("@IdLinha", IdLinha)
                    cmd.Parameters.Add("@Imagem", SqlDbType.Image).Value = Ficheiro
                    cmd.ExecuteNonQuery()
                    tr.Commit()
                End Using
            End Using
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO AO GRAVAR - " & ex.Message)
            MessageBox.Show("Erro ao gravar a imagem da linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' OK tells the caller that the image was saved. A failed save returns earlier and leaves
        ' the form open.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
