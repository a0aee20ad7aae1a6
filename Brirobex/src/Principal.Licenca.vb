Imports MessageBox = BrirobexComponents.MessageBox
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net

Partial Public Class Principal
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Public CodMolde As String = "0"
    Public LinhasLote(500) As Linhas_Lote
    Public m_ChildFormNumber As Integer = 0
    Dim msg As String = String.Empty
    ''' <summary>
    ''' True only after the confirmed-exit branch has logged the close and removed the user's
    ''' ON_USERS row.
    ''' </summary>
    Dim fechoRegistado As Boolean = False

    ''' <summary>
    ''' A Documentos instance exists from construction, and the document-type buttons replace it
    ''' with the form that AddChildForm returns.
    ''' </summary>
    Public ChildDocumentos As New Documentos

    ''' <summary>
    ''' Closing the main form ends the whole application, closing any other open forms; an exception
    ''' from Exit is ignored.
    ''' </summary>
    Private Sub Principal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Application.Exit()
        Catch
        End Try
    End Sub

    Private Sub Principal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A confirmed exit sets fechoRegistado before calling Application.Exit, which raises
        ' FormClosing again; returning here stops a second prompt and a second removal of the user
        ' row.
        If fechoRegistado Then Return
        ' sair is True when code started the exit, as Ler_Licenca does after an invalid licence;
        ' then no prompt is shown, and the close is only logged and the user's ON_USERS row
        ' removed.
        If sair = True Then
            ' SE ESTA SAIDA DO MÓDULO OCORREU POR FECHO AUTOMÁTICO, NÃO TEM EXIBIR AVISO, É ENCERRAMENTO AUTOMÁTICO
            Funcoes_Partilhadas.Escreve_Log(lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
            ON_USERSTableAdapter.DeleteUser(lblUser.Text)
            ON_USERSTableAdapter.Update(Me.BrirobexDataSet.ON_USERS)
        Else
            ' de-DE and fr-FR show the Portuguese prompt. An idioma value that matches none of the
            ' four cases closes the form with no prompt, no log line and no ON_USERS removal.
            Select Case My.Settings.idioma
                Case "de-DE"
                    ' Answering No cancels the close and leaves sair False, so the next close
                    ' attempt asks again.
                    If MessageBox.Show("Deseja sair do programa ?               ", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    Else
                        sair = True
                        fechoRegistado = True
                        Funcoes_Partilhadas.Escreve_Log(lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
                        ' DeleteUser removes this user from ON_USERS, and then Update pushes any
                        ' pending ON_USERS changes held in the dataset.
                        ON_USERSTableAdapter.DeleteUser(lblUser.Text)
                        ON_USERSTableAdapter.Update(Me.BrirobexDataSet.ON_USERS)
                        Application.Exit()
                    End If
                Case "fr-FR"
                    If MessageBox.Show("Deseja sair do programa ?               ", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    Else
                        sair = True
                        fechoRegistado = True
                        Funcoes_Partilhadas.Escreve_Log(lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
                        ON_USERSTableAdapter.DeleteUser(lblUser.Text)
                        ON_USERSTableAdapter.Update(Me.BrirobexDataSet.ON_USERS)
                        Application.Exit()
                    End If
                Case "en-EN"
                    If MessageBox.Show("Do you wish to exit the application ?               ", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    Else
                        sair = True
                        fechoRegistado = True
                        Funcoes_Partilhadas.Escreve_Log(lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
                        ON_USERSTableAdapter.DeleteUser(lblUser.Text)
                        ON_USERSTableAdapter.Update(Me.BrirobexDataSet.ON_USERS)
                        Application.Exit()
                    End If
                Case "pt-PT"
                    If MessageBox.Show("Deseja sair do programa ?               ", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    Else
                        sair = True
                        fechoRegistado = True
                        Funcoes_Partilhadas.Escreve_Log(lblUser.Text & " : " & DateAndTime.Now.ToShortDateString & " - " & DateAndTime.Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
                        ON_USERSTableAdapter.DeleteUser(lblUser.Text)
                        ON_USERSTableAdapter.Update(Me.BrirobexDataSet.ON_USERS)
                        Application.Exit()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Leaving the form also removes the user's ON_USERS row; any database error is ignored so a
    ''' focus change never raises.
    ''' </summary>
    Private Sub Principal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            ON_USERSTableAdapter.DeleteUser(lblUser.Text)
            ON_USERSTableAdapter.Update(Me.BrirobexDataSet.ON_USERS)
        Catch
        End Try
    End Sub

#Region "SIMPLE_CRIPTOGRAFIA"
    ''' <summary>
    ''' Each character code below 128 gains 128 and each code above 128 loses 128, so 'A' (65)
    ''' becomes Chr(193) and Chr(193) becomes 'A' again; applying the function twice returns the
    ''' input. The Mid statement replaces one character at a time in the local copy of Text. The
    ''' same function encodes values written to the database and decodes values read from it and
    ''' from .lic files.
    ''' </summary>
    Public Function SimpleCrypt(ByVal Text As String) As String
        Dim stmp As String = ""
        For iLen = 1 To Len(Text)
            If Asc(Mid(Text, iLen, 1)) < 128 Then
                stmp = CStr(Asc(Mid(Text, iLen, 1)) + 128)
            ElseIf Asc(Mid(Text, iLen, 1)) > 128 Then
                stmp = CStr(Asc(Mid(Text, iLen, 1)) - 128)
            End If
            Mid(Text, iLen, 1) = Chr(stmp)
        Next iLen
        Return Text
    End Function
#End Region

#Region "VERIFICAR VALIDADE ACTUAL DO SOFTWARE"
    ''' <summary>
    ''' Returns, as a string, the number of days from the decoded DTA date to today; the load code
    ''' treats a negative value as today lying before the last recorded date. Returns String.Empty,
    ''' after showing a message, when any step fails.
    ''' </summary>
    Private Function Verifica_Validade_Data()
        Dim dbConn As SqlConnection = Nothing
        Dim dbComm As SqlCommand
        Dim difDate As String = String.Empty

        ' Day, month and year are not padded; convert style 103 reads the day first, so
        ' single-digit days and months still parse.
        Dim dtaHoje As String = Today.Date.Day & "-" & Today.Date.Month & "-" & Today.Date.Year
        Dim dtaBD As String = String.Empty

        Dim strConn As String = My.Settings.BrirobexConnectionString

        Try
            dbConn = New SqlConnection(strConn)
            dbComm = New SqlCommand
            dbComm.CommandType = Data.CommandType.Text
            dbComm.CommandText = "SELECT DTA FROM CONFIGURACOES"
            dbComm.Connection = dbConn
            dbConn.Open()
            dtaBD = dbComm.ExecuteScalar
            ' DTA is stored encoded by SimpleCrypt, so it is decoded before SQL Server parses it
            ' as a date.
            dtaBD = SimpleCrypt(dtaBD)
            With dbComm
                .CommandType = Data.CommandType.Text
                ' The same command object is reused, so both parameters are added only here.
                ' DATEDIFF(day, stored, today): a stored date three days before today gives 3, the
                ' same day gives 0, and a later date gives a negative count.
                .CommandText = "SELECT DATEDIFF(day,convert(smalldatetime,@dtaBD,103),convert(smalldatetime,@dtaHoje,103)) AS DiffDate"
                .Parameters.AddWithValue("@dtaBD", dtaBD)
                .Parameters.AddWithValue("@dtaHoje", dtaHoje)
                .Connection = dbConn
            End With
            difDate = dbComm.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show("Erro ao verificar versão actual do software!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            dbConn.Close()
        End Try
        Return difDate
    End Function
#End Region

#Region "ACTUALIZAR DATA VALIDADE ACTUAL BASE DE DADOS"
    ''' <summary>
    ''' Stores today's date, encoded with SimpleCrypt, in DTA of every CONFIGURACOES row, since the
    ''' UPDATE has no WHERE clause. It always returns 0; a failure only shows a message.
    ''' </summary>
    Private Function Actualiza_Data_Licenca_Actual()
        Dim dbConn As SqlConnection = Nothing
        Dim dtaBD As String = String.Empty
        Dim dtaCalc As String = Today.Date.Day & "-" & Today.Date.Month & "-" & Today.Date.Year

        dtaCalc = SimpleCrypt(dtaCalc)

        Dim strConn As String = My.Settings.BrirobexConnectionString

        Try
            dbConn = New SqlConnection(strConn)
            Dim dbComm As New SqlCommand
            dbComm.CommandType = Data.CommandType.Text
            dbComm.CommandText = "UPDATE CONFIGURACOES SET DTA = @dta"
            dbComm.Parameters.AddWithValue("@dta", dtaCalc)
            dbComm.Connection = dbConn
            dbConn.Open()
            dtaBD = dbComm.ExecuteNonQuery
        Catch ex As Exception
            MessageBox.Show("Erro ao actualizar data actual da licença!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            dbConn.Close()
        End Try
        Return 0
    End Function
#End Region

#Region "VERIFICAR VALIDADE LICENSA"
    ''' <summary>
    ''' Same steps as Verifica_Validade_Data but on DTV: the result counts days since the decoded
    ''' DTV date, so 0 or more means that date has been reached and a negative value gives the days
    ''' still left.
    ''' </summary>
    Private Function Verifica_Validade_Licensa()
        Dim dbConn As SqlConnection = Nothing
        Dim dbComm As SqlCommand
        Dim difDate As String = String.Empty

        Dim dtaHoje As String = Today.Date.Day & "-" & Today.Date.Month & "-" & Today.Date.Year
        Dim dtaBD As String = String.Empty

        Dim strConn As String = My.Settings.BrirobexConnectionString

        Try
            dbConn = New SqlConnection(strConn)
            dbComm = New SqlCommand
            dbComm.CommandType = Data.CommandType.Text
            dbComm.CommandText = "SELECT DTV FROM CONFIGURACOES"
            dbComm.Connection = dbConn
            dbConn.Open()
            dtaBD = dbComm.ExecuteScalar
            dtaBD = SimpleCrypt(dtaBD)
            With dbComm
                .CommandType = Data.CommandType.Text
                .CommandText = "SELECT DATEDIFF(day,convert(smalldatetime,@dtaBD,103),convert(smalldatetime,@dtaHoje,103)) AS DiffDate"
                .Parameters.AddWithValue("@dtaBD", dtaBD)
                .Parameters.AddWithValue("@dtaHoje", dtaHoje)
                .Connection = dbConn
            End With
            difDate = dbComm.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show("Erro ao verificar validade da licença!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            dbConn.Close()
        End Try
        Return difDate
    End Function
#End Region

#Region "OPTIMIZADOR DE SERVIÇO - INFO"

    Private Sub Versao_Optimizador()
        MessageBox.Show("FALTA ESCONDER TODAS AS OPÇÕES QUE NAO SÃO NECESSÁRIAS À VERSÃO DE OPTIMIZADOR!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

#Region "Ler Licença"
    ''' <summary>
    ''' Concatenates the decoded lines of every .lic file in the startup folder. Only emptiness is
    ''' checked here: no file, only empty files, or a read error before anything was read all lead
    ''' to the message and the exit.
    ''' </summary>
    Private Sub Ler_Licenca()
        Dim strLic As String = String.Empty
        Try
            Dim entries As String() = Directory.GetFiles(Application.StartupPath, "*.lic")

            For Each entry In entries
                Dim objReader As New System.IO.StreamReader(entry)
                Dim linha As String = ""
                Dim contador As Long = 1
                Do While objReader.EndOfStream = False
                    linha = objReader.ReadLine
                    strLic &= SimpleCrypt(linha) & vbCrLf
                    contador += 1
                Loop
            Next
        Catch
        End Try
        If strLic.Length = 0 Then
            MessageBox.Show("Ficheiro de licença inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' sair is set first so the FormClosing raised by Application.Exit skips the
            ' confirmation prompt.
            sair = True
            Application.Exit()
        End If
    End Sub

#End Region

#Region "ATUALIZADOR BASE DADOS"
    ''' <summary>
    ''' These field initialisers run in declaration order when the form is constructed, before the
    ''' body of New, so the BD_ values already exist when the private copies below read them.
    ''' </summary>
    Dim BD_updateServer As String = Get_BD_updateServer()
    Dim BD_updateFileName As String = Get_BD_updateFileName()
    Dim BD_changesFileName As String = Get_BD_changesFileName()
    Dim BD_updateUserName As String = Get_BD_updateUserName()
    ''' <summary>
    ''' The stored update password is decoded with SimpleCrypt before it is kept.
    ''' </summary>
    Dim BD_updatePassword As String = SimpleCrypt(Get_BD_updatePassword())

    Private updateServer As String = BD_updateServer
    Private updateFileName As String = BD_updateFileName
    Private changesFileName As String = BD_changesFileName
    Private updateUserName As String = BD_updateUserName
    Private updatePassword As String = BD_updatePassword
    Private msgboxTitle As String = "Actualização da Aplicação"
    Private connTimeout As Integer = 8000
    Private MyWebClient As New WebClient

#End Region

    ''' <summary>
    ''' InitializeComponent must run first so StyleManager1 exists; an Estilo setting that cannot be
    ''' cast to eStyle falls back to Office2010Blue.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Try
            StyleManager1.ManagerStyle = CType(My.Settings.Estilo, DevComponents.DotNetBar.eStyle)
        Catch ex As Exception
            StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
        End Try
    End Sub

End Class
