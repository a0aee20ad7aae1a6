''' <summary>
''' Lists pending SEPA invoices. A right-click on a row writes a pain.008 direct-debit file for that
''' single document and then flags it as exported.
''' </summary>
Public Class DocumentosSEPA

    ''' <summary>
    ''' Saved on MouseDown and read on MouseUp to find the row under the pointer.
    ''' </summary>
    Dim hit As DataGridView.HitTestInfo

#Region "MouseDown_DataGridView"
    Private Sub DOCUMENTO_CBDataGridView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewX1.MouseDown

        hit = Me.DataGridViewX1.HitTest(e.X, e.Y)

    End Sub

    Private Sub DOCUMENTO_CBDataGridView_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewX1.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then

            ' All rows are deselected first, so only the row under the pointer remains selected.
            For i = 0 To Me.DataGridViewX1.RowCount - 1
                Me.DataGridViewX1.Rows(i).Selected = False
            Next

            ' A right-click outside any row gives a RowIndex of -1. The exception is swallowed and
            ' no row stays selected.
            Try
                Me.DataGridViewX1.Rows(hit.RowIndex).Selected = True
                ' Setting CurrentCell makes CurrentRow the clicked row. The menu handler reads
                ' CurrentRow to pick the document.
                Me.DataGridViewX1.CurrentCell = Me.DataGridViewX1.Rows(hit.RowIndex).Cells(Math.Max(hit.ColumnIndex, 0))
            Catch
            End Try
        End If

    End Sub
#End Region

#Region "Reset pais"
    Private Sub DocumentosSEPA_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Writes the user, the date and time, and the form title to the log on every close.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

#End Region

#Region "Loading Form"

    Private Sub DocumentosSEPA_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        Me.WindowState = FormWindowState.Normal

        Principal.Refresh()

        Dim Lbase As String = My.Settings.BrirobexConnectionString
        Dim cn As New SqlClient.SqlConnection(Lbase)
        ' The list shows invoices (Tipo_Doc = 1) flagged for SEPA that have no file generated yet,
        ' earliest due date first. Dias is the number of days from today to the due date: 5 means
        ' due in five days, and a negative value means overdue. There is no space before ORDER BY;
        ' the closing parenthesis is the only separator.
        Dim da As New SqlClient.SqlDataAdapter("SELECT Codigo as Documento, Nome_Cliente as Cliente, DataEmissao as Emissao, DataVencimento as Vencimento, GrandTotal as Valor, DATEDIFF(day, GETDATE(), DataVencimento) AS Dias, FicheiroSEPA " & _
                      "FROM DOCUMENTO_CB " & _
                      "WHERE (Tipo_Doc = 1) AND (SEPA = 1) AND (FicheiroSEPA = 0)" & _
                      "ORDER BY DataVencimento", cn)

        Dim ds As New DataSet
        da.Fill(ds, "DOCUMENTO_CB")

        Me.DataGridViewX1.DataSource = ds.Tables("DOCUMENTO_CB")
        ' The column is always 0 in this query, so it is hidden.
        Me.DataGridViewX1.Columns("FicheiroSEPA").Visible = False

        Me.DataGridViewX1.Columns("Documento").Width = 150
        Me.DataGridViewX1.Columns("Cliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewX1.Columns("Emissao").Width = 100
        Me.DataGridViewX1.Columns("Vencimento").Width = 100
        Me.DataGridViewX1.Columns("Dias").Width = 100

        DataGridViewX1.Columns("Emissao").DefaultCellStyle.Format = "d"
        DataGridViewX1.Columns("Vencimento").DefaultCellStyle.Format = "d"

        ' C2 uses the current culture's currency symbol and separators.
        DataGridViewX1.Columns("Valor").DefaultCellStyle.Format = "C2"
        DataGridViewX1.Columns("Valor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub

    Private Sub DataGridViewX1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridViewX1.DataError

        ' Only this exact message text is suppressed, so the check depends on the framework's
        ' Portuguese message strings. Every other grid data error is still thrown.
        If e.Exception.Message = "O índice 0 não contém um valor." Then
            e.ThrowException = False
        End If

    End Sub
#End Region

#Region "VerificaTotalDocumento"
    ''' <summary>
    ''' Returns the document's GRANDTOTAL as text. On a database error it shows a message and
    ''' returns an empty string. When no row matches, the result is Nothing.
    ''' </summary>
    Private Function Get_Total_Documento(CodDoc As String)

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT GRANDTOTAL FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar total do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o Total do Documento
        Return DataScalar

    End Function
#End Region

#Region "VerificaDataVencimentoDocumento"
    ''' <summary>
    ''' Returns DATAVENCIMENTO as text, and the caller converts it back to Date. On error it shows a
    ''' message and returns an empty string.
    ''' </summary>
    Private Function Get_DataVencimento_Documento(CodDoc As String)

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT DATAVENCIMENTO FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar data de vencimento do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna a Data de Vencimento do Documento
        Return DataScalar

    End Function
#End Region

#Region "VerificaIDSEPA"
    ''' <summary>
    ''' The query has no WHERE clause, so ExecuteScalar takes the first row returned. It relies on
    ''' EMPRESA holding a single row.
    ''' </summary>
    Private Function Get_ID_SEPA()

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT idsepa FROM empresa"
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar ID SEPA da empresa!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function
#End Region

#Region "VerificaSePossuiSEPA"
    ''' <summary>
    ''' Returns False when the client has no row, because Nothing converts to False, and also
    ''' returns False on any error.
    ''' </summary>
    Private Function Get_SEPA_Cliente(CodCli As String)

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As Boolean = False
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT ContratoSEPA FROM CLIENTES WHERE CODIGO_MANUAL = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(CodCli, String.Empty))
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar se cliente tem contrato SEPA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DataScalar = False
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function
#End Region

#Region "VerificaDataVencimentoSEPACliente"
    Private Function Get_Data_SEPA_Cliente(CodCli As String)

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT DataSEPA FROM CLIENTES WHERE CODIGO_MANUAL = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(CodCli, String.Empty))
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar data de assinatura do contrato SEPA!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DataScalar = False
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function
#End Region

#Region "VerificaIBANCliente"
    Private Function Get_IBAN_Cliente(CodCli As String)

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT IBAN FROM CLIENTES WHERE CODIGO_MANUAL = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(CodCli, String.Empty))
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar IBAN do Cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DataScalar = False
            Throw
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function
#End Region

#Region "VerificaSwiftCliente"
    Private Function Get_SWIFT_Cliente(CodCli As String)

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT SWIFT FROM CLIENTES WHERE CODIGO_MANUAL = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(CodCli, String.Empty))
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar IBAN do Cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DataScalar = False
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function
#End Region

#Region "VerificaIBANEmpresa"
    ''' <summary>
    ''' Takes the first bank returned with SEPA = 1. If several banks carry the flag, which one is
    ''' returned is not defined.
    ''' </summary>
    Private Function Get_IBAN_Empresa()

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT IBAN FROM BANCOS WHERE SEPA = 1"
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar IBAN!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DataScalar = False
            Throw
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function
#End Region

#Region "VerificaSwiftEmpresa"
    ''' <summary>
    ''' Uses the same SEPA = 1 filter as the IBAN lookup. With more than one flagged bank, the BIC
    ''' and IBAN may come from different rows.
    ''' </summary>
    Private Function Get_SWIFT_Empresa()

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT SWIFT FROM BANCOS WHERE SEPA = 1"
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar SWIFT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DataScalar = False
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function
#End Region

#Region "VerificaDataMandatoSEPA"
    Private Function Get_Data_Mandato_SEPA_Cliente(CodCli As String)

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT MANDATO_SEPA FROM CLIENTES WHERE CODIGO_MANUAL = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(CodCli, String.Empty))
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar Mandato SEPA do Cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DataScalar = False
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function
#End Region

#Region "VerificaNIFEmpresa"
    ''' <summary>
    ''' Like the ID lookup, it reads the first row of EMPRESA only.
    ''' </summary>
    Private Function Get_NIF_Empresa()

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT TAXREGISTRATIONNUMBER FROM EMPRESA"
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar nif!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DataScalar = False
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function
#End Region

#Region "Marca_Ficheiro_SEPA_Gerado"
    ''' <summary>
    ''' ExecuteScalar runs the UPDATE, which returns no result set; the useful effect is the flag.
    ''' Rows with FICHEIROSEPA = 1 are left out of the list query in Load.
    ''' </summary>
    Private Function Marca_Ficheiro_SEPA_Gerado(Doc As String)

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "UPDATE DOCUMENTO_CB SET FICHEIROSEPA = 1 WHERE CODIGO = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(Doc, String.Empty))
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao marcar documento com ficheiro SEPA gerado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DataScalar = False
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function
#End Region

#Region "VerificaNomeCliente"
    ''' <summary>
    ''' Reads the client name stored on the document rather than in CLIENTES.
    ''' </summary>
    Private Function Get_Nome_Cliente_Documento(CodDoc As String)

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT NOME_CLIENTE FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar nome de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function
#End Region

#Region "VerificaCodigoCliente"
    ''' <summary>
    ''' The returned code is matched against CLIENTES.CODIGO_MANUAL by the client lookups.
    ''' </summary>
    Private Function Get_Codigo_Cliente_Documento(CodDoc As String)

        Dim cn As SqlClient.SqlConnection = Nothing
        Dim DataScalar As String = String.Empty
        Dim strcon As String = My.Settings.BrirobexConnectionString

        Try
            ' Cria nova ligação à Base de Dados com a Connection String
            cn = New SqlClient.SqlConnection(strcon)
            ' Cria Novo Comando SQL
            Dim cmd As New SqlClient.SqlCommand()
            ' Define o Tipo de Comando SQL como Texto
            cmd.CommandType = CommandType.Text
            ' Define o Texto do Comando SQL
            cmd.CommandText = "SELECT COD_CLIENTE FROM DOCUMENTO_CB WHERE CODIGO = @Codigo"
            cmd.Parameters.AddWithValue("@Codigo", If(CodDoc, String.Empty))
            ' Define a Ligação do Comando SQL
            cmd.Connection = cn
            ' Abre a Ligação
            cn.Open()
            'Executa o Comando e guarda o resultado numa String
            DataScalar = cmd.ExecuteScalar
        Catch ex As Exception
            ' Caso exception retorna mensagem
            BrirobexComponents.MessageBox.Show("Erro ao verificar Código de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Fecha ligação
            cn.Close()
        End Try
        ' Retorna o resultado
        Return DataScalar

    End Function

#End Region

#Region "Gerar_Ficheiro_XML"
    Private Sub GerarFicheiroSEPAToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles GerarFicheiroSEPAToolStripMenuItem.Click

        Dim sfdFD As New SaveFileDialog
        sfdFD.CheckPathExists = True
        sfdFD.Filter = "Ficheiros xml (*.xml)|*.xml"
        sfdFD.AddExtension = True
        sfdFD.ValidateNames = True
        sfdFD.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ' The document code is taken from the current row, which the right-click handler sets to
        ' the clicked row.
        Dim CodDoc As String = DataGridViewX1.CurrentRow.Cells("Documento").Value ' CodigoDocumento
        ' Spaces and slashes become underscores because "/" cannot appear in a Windows file name.
        ' For example, "FT A/15" becomes "FT_A_15.xml".
        sfdFD.FileName = CodDoc.Replace(" ", "_").Replace("/", "_") & ".xml"

        If sfdFD.ShowDialog = DialogResult.OK Then

            ' The user clicked OK in the Dialog

            ' Use the FileDialog.FileName Property to access the 
            ' File the user selected.

            Dim strFD As String
            strFD = sfdFD.FileName

            Dim xmlWrite As System.Xml.XmlTextWriter = Nothing
            Try

                ' With Nothing as the encoding, XmlTextWriter writes UTF-8, which matches the
                ' declaration written by hand below.
                xmlWrite = New System.Xml.XmlTextWriter(strFD, Nothing)
                ' The declaration and the Document root are written raw, so the writer does not
                ' track them as open elements. The matching "</Document>" is also written raw at
                ' the very end, after every WriteEndElement.
                xmlWrite.WriteRaw("<?xml version= ""1.0"" encoding=""UTF-8""?>")
                ' Indentation applies only to elements written after this line.
                xmlWrite.Formatting = System.Xml.Formatting.Indented
                xmlWrite.WriteString("")

                ' The elements below are written with no namespace argument, so they belong to
                ' this default namespace only through the raw text. The writer itself does not
                ' know about it.
                xmlWrite.WriteRaw("<Document xmlns=""urn:iso:std:iso:20022:tech:xsd:pain.008.001.02"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"">")

                xmlWrite.WriteStartElement("CstmrDrctDbtInitn")

                ' -----------------------------------------------------------------
                ' Grupo do Início
                ' -----------------------------------------------------------------

                xmlWrite.WriteStartElement("GrpHdr")

                Dim MsgId As String = String.Empty
                ' Only the two listed company names produce a MsgId prefix. Any other name leaves
                ' MsgId as an empty string.
                Select Case Funcoes_Partilhadas.Verifica_Empresa()
                    Case "Empresa Alfa, Lda"
                        MsgId = "ALF/" & CodDoc.Replace(" ", "")
                    Case "Empresa Beta"
                        MsgId = "BET/" & CodDoc.Replace(" ", "")
                End Select

                xmlWrite.WriteElementString("MsgId", MsgId)

                Dim DataTmp As String = Date.Now.Date.ToString("yyyy-MM-dd")
                ' TimeOfDay.ToString gives "hh:mm:ss", followed by ".fffffff" when there are
                ' fractional seconds. Substring(0, 8) keeps only the "14:05:09" part, so CreDtTm
                ' always has whole seconds.
                Dim TimeTmp As String = Date.Now.TimeOfDay.ToString.Substring(0, 8)
                DataTmp = DataTmp + "T" + TimeTmp
                xmlWrite.WriteElementString("CreDtTm", DataTmp)
                ' Each file carries exactly one transaction. Both NbOfTxs values are therefore
                ' "1", and both CtrlSum values equal the single InstdAmt. Putting several
                ' documents in one file would mean changing all of these together.
                xmlWrite.WriteElementString("NbOfTxs", "1")

                Dim CtrlSum As String = Get_Total_Documento(CodDoc)
                ' The total passes through Decimal to get exactly two decimals with a dot. For
                ' example, "1234,5" becomes "1234.5", which is read with the invariant culture as
                ' 1234.5, and "{0:f2}" gives "1234.50" whatever the current culture. An empty or
                ' non-numeric total makes the parse throw, and the outer Catch reports it.
                CtrlSum = String.Format(Globalization.CultureInfo.InvariantCulture, "{0:f2}", Decimal.Parse(CtrlSum.Replace(",", "."), Globalization.CultureInfo.InvariantCulture))

                xmlWrite.WriteElementString("CtrlSum", CtrlSum)

                xmlWrite.WriteStartElement("InitgPty")
                xmlWrite.WriteElementString("Nm", Funcoes_Partilhadas.Verifica_Empresa())
                xmlWrite.WriteStartElement("Id")
                xmlWrite.WriteStartElement("PrvtId")
                xmlWrite.WriteStartElement("Othr")
                xmlWrite.WriteElementString("Id", Get_NIF_Empresa())
                xmlWrite.WriteEndElement()
                xmlWrite.WriteEndElement()
                xmlWrite.WriteEndElement()
                xmlWrite.WriteEndElement()
                xmlWrite.WriteEndElement()

                ' -----------------------------------------------------------------
                ' Informação de Pagamento
                ' -----------------------------------------------------------------

                xmlWrite.WriteStartElement("PmtInf", "")
                ' Spaces are removed here and in MsgId, but EndToEndId below keeps the code
                ' exactly as stored.
                xmlWrite.WriteElementString("PmtInfId", CodDoc.Replace(" ", ""))
                xmlWrite.WriteElementString("PmtMtd", "DD")
                xmlWrite.WriteElementString("NbOfTxs", "1")
                xmlWrite.WriteElementString("CtrlSum", CtrlSum)
                xmlWrite.WriteStartElement("PmtTpInf")
                xmlWrite.WriteStartElement("SvcLvl")
                xmlWrite.WriteElementString("Cd", "SEPA")
                xmlWrite.WriteEndElement()
                xmlWrite.WriteStartElement("LclInstrm")
                xmlWrite.WriteElementString("Cd", "B2B")
                xmlWrite.WriteEndElement()
                ' The fixed codes SEPA, B2B and RCUR apply to every file: B2B scheme and recurring
                ' sequence, whatever the mandate.
                xmlWrite.WriteElementString("SeqTp", "RCUR")
                xmlWrite.WriteEndElement()
                ' The due date comes back as a String and is converted to Date using the current
                ' culture. An empty string from a failed lookup makes this conversion throw, which
                ' ends in the outer Catch.
                Dim DataPgto As Date = Get_DataVencimento_Documento(CodDoc)
                Dim DataPgtoTmp As String = DataPgto.ToString("yyyy-MM-dd")
                xmlWrite.WriteElementString("ReqdColltnDt", DataPgtoTmp)

                ' Credor
                xmlWrite.WriteStartElement("Cdtr")
                xmlWrite.WriteElementString("Nm", Funcoes_Partilhadas.Verifica_Empresa())
                xmlWrite.WriteEndElement()
                xmlWrite.WriteStartElement("CdtrAcct")
                xmlWrite.WriteStartElement("Id")
                xmlWrite.WriteElementString("IBAN", Get_IBAN_Empresa())
                xmlWrite.WriteEndElement()
                xmlWrite.WriteEndElement()
                xmlWrite.WriteStartElement("CdtrAgt")
                xmlWrite.WriteStartElement("FinInstnId")
                xmlWrite.WriteElementString("BIC", Get_SWIFT_Empresa())
                xmlWrite.WriteEndElement()
                xmlWrite.WriteEndElement()
                xmlWrite.WriteStartElement("CdtrSchmeId")
                xmlWrite.WriteStartElement("Id")
                xmlWrite.WriteStartElement("PrvtId")
                xmlWrite.WriteStartElement("Othr")
                xmlWrite.WriteElementString("Id", Get_ID_SEPA())
                xmlWrite.WriteEndElement()
                xmlWrite.WriteEndElement()
                xmlWrite.WriteEndElement()
                xmlWrite.WriteEndElement()

                ' -----------------------------------------------------------------
                ' Informação da transacção de débito direct
                ' -----------------------------------------------------------------

                xmlWrite.WriteStartElement("DrctDbtTxInf")

                xmlWrite.WriteStartElement("PmtId")
                xmlWrite.WriteElementString("EndToEndId", CodDoc)
                xmlWrite.WriteEndElement() ' PmtId

                xmlWrite.WriteStartElement("InstdAmt")
                ' The currency is always EUR, whatever the document.
                xmlWrite.WriteAttributeString("Ccy", "EUR")
                xmlWrite.WriteString(CtrlSum)
                xmlWrite.WriteEndElement() ' InstdAmt

                xmlWrite.WriteStartElement("DrctDbtTx")
                xmlWrite.WriteStartElement("MndtRltdInf")
                ' The mandate identifier is read from the MANDATO_SEPA column of the client.
                xmlWrite.WriteElementString("MndtId", Get_Data_Mandato_SEPA_Cliente(Get_Codigo_Cliente_Documento(CodDoc)))
                ' The signature date comes from DataSEPA and goes through the same String-to-Date
                ' conversion as the due date.
                Dim DataAssinatura As Date = Get_Data_SEPA_Cliente(Get_Codigo_Cliente_Documento(CodDoc))
                Dim DataAssinaturaTmp As String = DataAssinatura.ToString("yyyy-MM-dd")
                xmlWrite.WriteElementString("DtOfSgntr", DataAssinaturaTmp)
                xmlWrite.WriteEndElement() ' MndtRltdInf
                xmlWrite.WriteEndElement() ' DrctDbtTx

                xmlWrite.WriteStartElement("DbtrAgt")
                xmlWrite.WriteStartElement("FinInstnId")
                ' Each Get_Codigo_Cliente_Documento call opens its own connection, so the client
                ' code is looked up once for every debtor field.
                xmlWrite.WriteElementString("BIC", Get_SWIFT_Cliente(Get_Codigo_Cliente_Documento(CodDoc)))
                xmlWrite.WriteEndElement() 'FinInstnId
                xmlWrite.WriteEndElement() ' DbtrAgt
                xmlWrite.WriteStartElement("Dbtr")
                xmlWrite.WriteElementString("Nm", Get_Nome_Cliente_Documento(CodDoc))
                xmlWrite.WriteEndElement() ' Dbtr
                xmlWrite.WriteStartElement("DbtrAcct")
                xmlWrite.WriteStartElement("Id")
                xmlWrite.WriteElementString("IBAN", Get_IBAN_Cliente(Get_Codigo_Cliente_Documento(CodDoc)))
                xmlWrite.WriteEndElement() ' Id
                xmlWrite.WriteEndElement() ' DbtrAcct
                xmlWrite.WriteEndElement() ' DrctDbtTxInf
                xmlWrite.WriteEndElement() ' PmtInf
                xmlWrite.WriteEndElement() ' CstmrDrctDbtInitn
                ' This must stay after the last WriteEndElement, or the raw closing tag would land
                ' inside an open element.
                xmlWrite.WriteRaw("</Document>")
                xmlWrite.Close()

                BrirobexComponents.MessageBox.Show("Ficheiro SEPA gerado com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The document is marked only after the writer has closed without error. The grid
                ' is not reloaded, so the row stays visible until Load runs again.
                Marca_Ficheiro_SEPA_Gerado(CodDoc)

            Catch ex As Exception
                If xmlWrite IsNot Nothing Then xmlWrite.Close()
                BrirobexComponents.MessageBox.Show(ex.Message)

            End Try

        End If

    End Sub

#End Region


End Class
