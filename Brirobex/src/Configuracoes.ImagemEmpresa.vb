Imports BrirobexComponents
Imports GarvaNix
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class Configuracoes
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Loads the company's ImagemDoc bytes into PictureBox1, looked up by the Verifica_Empresa
    ''' value as a string. A missing row, a NULL image or bytes that are not an image all end in the
    ''' Catch, which clears the picture box.
    ''' </summary>
    Private Sub MostraImagemDocs()
        Try
            Dim ligacao As String = My.Settings.BrirobexConnectionString
            Dim ligacaoBD As New SqlConnection(ligacao)
            Dim strConsulta As String = "select ImagemDoc from ImagemEmpresa where empresa = @empresa"

            Dim comando As New SqlCommand(strConsulta, ligacaoBD)
            comando.Parameters.AddWithValue("@empresa", Convert.ToString(Funcoes_Partilhadas.Verifica_Empresa()))
            Dim adapdados As New SqlDataAdapter(comando)
            Dim dsdados As New DataSet
            ' Fill opens the closed connection itself and closes it again when done.
            adapdados.Fill(dsdados)
            ' Rows(0) throws when the company has no row, and a DBNull cannot be cast to Byte();
            ' both cases go to the Catch.
            Dim dado() As Byte = CType(dsdados.Tables(0).Rows(0).Item(0), Byte())
            Dim ms As New IO.MemoryStream(dado)
            ' The bitmap reads from the MemoryStream, which GDI+ needs to stay open for the
            ' bitmap's lifetime, so ms is left open.
            Dim bmp As New Bitmap(ms)
            'mostra na PictureBox
            Me.PictureBox1.Image = bmp
            comando.Dispose()
            dsdados.Dispose()
            comando.Dispose()
        Catch ex As Exception
            Me.PictureBox1.Image = Nothing
            Me.PictureBox1.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Works like MostraImagemDocs, but reads the Logotipo column into PictureBox2.
    ''' </summary>
    Private Sub MostraImagemLogotipo()
        Try
            Dim ligacao As String = My.Settings.BrirobexConnectionString
            Dim ligacaoBD As New SqlConnection(ligacao)
            Dim strConsulta As String = "select Logotipo from ImagemEmpresa where empresa = @empresa"

            Dim comando As New SqlCommand(strConsulta, ligacaoBD)
            comando.Parameters.AddWithValue("@empresa", Convert.ToString(Funcoes_Partilhadas.Verifica_Empresa()))
            Dim adapdados As New SqlDataAdapter(comando)
            Dim dsdados As New DataSet
            adapdados.Fill(dsdados)
            Dim dado() As Byte = CType(dsdados.Tables(0).Rows(0).Item(0), Byte())
            Dim ms As New IO.MemoryStream(dado)
            Dim bmp As New Bitmap(ms)
            'mostra na PictureBox
            Me.PictureBox2.Image = bmp
            comando.Dispose()
            dsdados.Dispose()
            comando.Dispose()
        Catch ex As Exception
            Me.PictureBox2.Image = Nothing
            Me.PictureBox2.Refresh()
        End Try
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' After confirmation, resets CONTADOR to 1 on every document type, since the UPDATE has no
        ' WHERE, and then refills the grid so it shows the new counters.
        If BrirobexComponents.MessageBox.Show("Atenção, vai iniciar um novo período de facturação inicializando todos os contadores dos documentos com o valor 1!" & vbNewLine &
            "Deseja continuar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            'Executa a instrução na Base de Dados
            Funcoes_Partilhadas.Executa_Query_Sem_Retorno_Com_OK("UPDATE TIPOS_DOCUMENTOS SET CONTADOR = 1", "Contadores de documentos inicializados com sucesso!", "Erro ao inicializar contadores de documentos!")

            'Actualiza o DataSet
            Me.TIPOS_DOCUMENTOSTableAdapter.Fill(Me.BrirobexDataSet.TIPOS_DOCUMENTOS)
        End If
    End Sub

    Private Sub BtnSerials_Click(sender As System.Object, e As System.EventArgs) Handles BtnSerials.Click
        ' Opens FrmSerials as a child form of the main window.
        Principal.AddChildForm(Of FrmSerials)(sender, True, Nothing)
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs)
        ' After confirmation, sets CGUIAS_ON to 0 in every CONFIGURACOES row, since the statement
        ' has no WHERE.
        If BrirobexComponents.MessageBox.Show("Atenção, só deverá efectuar este passo caso a comunicação de documentos nao esteja a ser usada por nenhum utilizador!" & vbNewLine &
        "Deseja continuar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim cn As SqlConnection = Nothing
            Dim connectionString As String = My.Settings.BrirobexConnectionString
            Dim retorno As String = String.Empty

            Try
                'Abre ligação à base de dados
                cn = New SqlConnection(connectionString)

                Dim command As New SqlCommand
                command.CommandType = CommandType.Text
                command.CommandText = "UPDATE CONFIGURACOES SET " +
                                      "CGUIAS_ON = 0"
                command.Connection = cn

                'Abre a ligação
                cn.Open()

                'Executa instrução
                retorno = command.ExecuteNonQuery()
                BrirobexComponents.MessageBox.Show("Comunicação de guias desbloqueada", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Catch ex As Exception
                BrirobexComponents.MessageBox.Show("Erro ao desbloquear comunicação de guias!", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Finally
                cn.Close()
            End Try
        End If
    End Sub

    Private Sub BtnImageToFile_Click(sender As System.Object, e As System.EventArgs) Handles BtnImageToFile.Click
        ' The path is fixed, and the C:\Brirobex folder must already exist, because the FileStream
        ' in GravaImagemEmpresa throws otherwise and nothing here catches it.
        GravaImagemEmpresa("ImagemDoc", "C:\Brirobex\Brirobex-ImagemEmpresa-ImagemDoc.dat")
    End Sub

    Private Sub BtnLogoToFile_Click(sender As System.Object, e As System.EventArgs) Handles BtnLogoToFile.Click
        GravaImagemEmpresa("Logotipo", "C:\Brirobex\Brirobex-ImagemEmpresa-Logotipo.dat")
    End Sub

    ''' <summary>
    ''' Writes one image column (ImagemDoc or Logotipo) of the company's ImagemEmpresa row to a file.
    ''' With no row or no image, nothing is written.
    ''' </summary>
    Private Sub GravaImagemEmpresa(ByVal coluna As String, ByVal ficheiro As String)
        ' Only the image column is selected, so it sits at ordinal 0.
        Dim colImagem As Integer = 0
        Dim cnImageReader As New SqlConnection(My.Settings.BrirobexConnectionString)
        ' The column name is joined into the text because a parameter cannot name a column; the
        ' two callers pass only ImagemDoc or Logotipo.
        Dim cmdImageReader As New SqlCommand("SELECT " & coluna & " FROM ImagemEmpresa WHERE Empresa=@empresa", cnImageReader)
        cmdImageReader.Parameters.AddWithValue("@empresa", Convert.ToString(Funcoes_Partilhadas.Verifica_Empresa()))
        Dim outByte() As Byte = Nothing
        ' The connection opens before the Try, so the Finally closes it on every path, including
        ' the early Return.
        cnImageReader.Open()
        Try
            Using drImageReader As SqlDataReader = cmdImageReader.ExecuteReader()
                If Not drImageReader.Read() OrElse drImageReader.IsDBNull(colImagem) Then Return
                ' GetBytes with a Nothing buffer returns the total length, and ReDim takes an
                ' upper bound, hence the minus one. For example, a 2048-byte image gives ReDim
                ' outByte(2047), which is 2048 elements. A zero-length value gives ReDim
                ' outByte(-1), an empty array, and an empty file is written.
                ReDim outByte(CInt(drImageReader.GetBytes(colImagem, 0, Nothing, 0, Integer.MaxValue) - 1))
                ' The second call copies the whole value, starting at offset 0, into the sized
                ' array.
                drImageReader.GetBytes(colImagem, 0, outByte, 0, outByte.Length)
            End Using
        Finally
            cnImageReader.Close()
        End Try
        ' FileMode.Create creates the file or truncates an existing one; the write happens after
        ' the reader and connection are closed.
        Dim oFile As New FileStream(ficheiro, FileMode.Create, FileAccess.Write)
        oFile.Write(outByte, 0, outByte.Length)
        oFile.Close()
    End Sub
End Class
