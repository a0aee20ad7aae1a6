' Runs the startup sequence of the main ribbon form and holds the helpers and ribbon handlers it
' relies on. Principal_Load works through a fixed order of steps: logging, licence reading, hiding
' or disabling ribbon parts by user level and seller flag, licence date and expiry checks, server
' and internet clock checks, the update thread and timer, and notices. After that it opens the
' main menu child and probes for an optional table. Most helpers open their own SqlConnection,
' read one scalar from the database, show a warning and fall back to a default on failure. The
' document buttons set the shared TipoDocumento before adding a Documentos child, and two timers
' drive the hourly update check and the restart countdown.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Timers
Imports DevComponents.DotNetBar
Imports System.Threading
Imports DevComponents.DotNetBar.Controls
Imports WinControls.ListView
Imports NorriTix
Imports Brirobex.Ctc.Classes.Business
Imports Brirobex.Ctc.Classes.Framework
Imports FastReport
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.DotNetBar.TabStrip
Imports GarvaNix


Partial Public Class Principal
    Inherits DevComponents.DotNetBar.Office2007RibbonForm
#Region "EVENTOS"

    ''' <summary>
    ''' Order matters here: the licence is read before the level and seller restrictions, and the
    ''' date checks can call Application.Exit before any child form is added.
    ''' </summary>
    Private Sub Principal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This button is both hidden and disabled, so neither the ribbon nor a keyboard path can
        ' trigger it.
        ButtonItem57.Visible = False
        ButtonItem57.Enabled = False
        RExpand = True

        ' The flag is set and then negated, so EnableCloseButton always receives False and the
        ' window's close button starts disabled.
        m_blnCloseEnabled = True
        m_blnCloseEnabled = Not m_blnCloseEnabled
        EnableCloseButton(Me.Handle.ToInt32, m_blnCloseEnabled)

        sair = False
        ' Each log line follows the pattern user : short date - long time @ form title - action,
        ' the same pattern the click handlers use further down.
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "INICIAR SOFTWARE")

        Escreve_Log_Versao(lblBuild.Text)

        Ler_Licenca()

        'Permissions-Desativar RibbonBar's conforme o nivel do utilizador
        Select Case lbluserLevel.Text.Substring(0, 1)
            ' Only the first character of the level label is compared, so the label must hold at
            ' least one character or Substring throws. Level 4 hides five ribbon tabs and five
            ' super tabs and selects RibbonTabItem6 so that a visible tab is active.
            Case "4"
                RibbonTabItem1.Visible = False
                RibbonTabItem2.Visible = False
                RibbonTabItem3.Visible = False
                RibbonTabItem4.Visible = False
                RibbonTabItem5.Visible = False
                ButtonItem38.Visible = False
                RibbonTabItem6.Select()
                SuperTabItem1.Visible = False
                SuperTabItem2.Visible = False
                SuperTabItem3.Visible = False
                SuperTabItem4.Visible = False
                SuperTabItem5.Visible = False
                ButtonItem42.Visible = False
        End Select

        'Sec For Einvoice
        If Not lblUser.Text = "Sofia" Then
            ' The user name is embedded in the SQL literal with single quotes doubled so the
            ' string stays closed. One hardcoded user name skips this query entirely. A True
            ' VENDEDOR flag disables the document-creation buttons and ribbon bars and hides
            ' RibbonTabItem3.
            If Executa_Query_Retorna_Scalar_Boolean("SELECT VENDEDOR FROM FUNCIONARIOS WHERE APELIDO = '" & Replace(lblUser.Text, "'", "''") & "'", "", "Erro ao verificar se o utilizador é vendedor.", False) = True Then
                ButtonItem30.Enabled = False
                ButtonItem31.Enabled = False
                ButtonItem32.Enabled = False
                ButtonItem33.Enabled = False
                ButtonItem34.Enabled = False
                ButtonItem44.Enabled = False
                ButtonItem47.Enabled = False
                ButtonItem66.Enabled = False
                ButtonItem73.Enabled = False
                ButtonItem91.Enabled = False
                ButtonItem97.Enabled = False
                RibbonTabItem3.Visible = False
                RibbonBar9.Enabled = False
                RibbonBar12.Enabled = False
                RibbonBar19.Enabled = False
            End If
        End If

        ' The date check's result goes through CStr and Val, so any non-numeric result becomes 0
        ' and counts as valid. A negative value shows an error and exits; otherwise the stored
        ' licence date is refreshed.
        If Val(CStr(Verifica_Validade_Data())) >= 0 Then

            'Actualizar Data
            Actualiza_Data_Licenca_Actual()

        Else

            BrirobexComponents.MessageBox.Show("Data de licença inválida.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()

        End If


        ' Validade is read as a day count. Zero or more means the licence has expired. Values
        ' strictly between -30 and 0 produce a warning with the sign flipped, so -12 shows "12
        ' dias". Values of -30 or lower show nothing.
        Dim Validade As String = Verifica_Validade_Licensa()
        If Val(Validade) >= 0 Then

            'Licenca Expirou
            BrirobexComponents.MessageBox.Show("Validade da licença de utilização expirada.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()

        ElseIf Val(Validade) > -30 And Val(Validade) < 0 Then

            'Licenca Perto de Expirar
            BrirobexComponents.MessageBox.Show("Validade da licença de utilização expira dentro de " & Val(Validade) * -1 & " dias.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

        'Ler se permite abrir Docs anteriores
        VerificaVersao = "Completo"

        ' This context uses the same connection string as the other helpers. If it fails to open,
        ' only a warning appears and startup carries on without the clock checks.
        Dim contextCertificate As Model.ModelContext = New Model.ModelContext(My.Settings.BrirobexConnectionString)

        If contextCertificate.Open Then

            ' The internet time comparison runs only when the server returns a date. A missing
            ' server date just warns and skips the NTP work.
            If IsNothing(contextCertificate.GetDate) Then
                BrirobexComponents.MessageBox.Show("Erro ao obter hora do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else

                ' FilterServers fills NtpFilteredServers. A False result is reported with the
                ' captured exception message when there is one, but the sync check below still
                ' runs.
                Dim oBrirobexInternetTime As New BrirobexInternetTime()
                ' Populate the NtpFilteredServers list
                If Not oBrirobexInternetTime.FilterServers Then
                    Dim Msg As String = "Erro ao verificar servidores para sincronização de Data e Hora com a Internet!" & vbNewLine &
                        "Poderá ter dificuldades em emitir documentos ou comunicar guias à AT."
                    If Not IsNothing(oBrirobexInternetTime.Exception) Then
                        Msg &= " (" & oBrirobexInternetTime.Exception.Message & ")."
                    End If
                    BrirobexComponents.MessageBox.Show(Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If

                ' When the clocks are out of sync, the message depends on whether an exception was
                ' captured. With an exception, an error box appears and then a second box shows
                ' only the number of filtered servers. Without one, the message states the local
                ' and internet clocks differ by more than 30 seconds.
                If oBrirobexInternetTime.IsLocalAndInternetDateTimeSync = False Then
                    If Not IsNothing(oBrirobexInternetTime.Exception) Then
                        BrirobexComponents.MessageBox.Show("Erro ao verificar a Hora da Internet!" & vbNewLine &
                                        "Poderá ter dificuldades em emitir documentos ou comunicar guias à AT." &
                                        " (" & oBrirobexInternetTime.Exception.Message & ").", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        BrirobexComponents.MessageBox.Show(CStr(oBrirobexInternetTime.NtpFilteredServers.Length), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        BrirobexComponents.MessageBox.Show("A Hora do Posto e a Hora da Internet apresentam uma diferença superior a 30 segundos!" & vbNewLine &
                                        "Poderá ter dificuldades em emitir documentos ou comunicar guias à AT.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If


                End If

            End If
        Else
            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados para consulta de hora de servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If


        'Verificar Actualizações
        If Verifica_Actualizacoes_Automaticas() Then

            ' The update check runs on its own thread so the form can keep loading. It is given
            ' the UI thread's culture and UI culture, so anything it formats or loads from
            ' resources matches the main thread.
            threadUpdate = New Thread(AddressOf CheckUpdate)
            threadUpdate.CurrentUICulture = Thread.CurrentThread.CurrentUICulture
            threadUpdate.CurrentCulture = Thread.CurrentThread.CurrentCulture
            threadUpdate.Start()

            ' The counter is reset in both branches, so Timer_Actualiza always starts counting
            ' from zero. The timer is left disabled when automatic updates are off or the flag
            ' could not be read.
            TempoActualiza = 0
            Timer_Actualiza.Enabled = True

        Else

            TempoActualiza = 0
            Timer_Actualiza.Enabled = False

        End If

        ' Month and day are padded to two digits so the string compare below works. For example, 3
        ' January gives "1" then "01" and "3" then "03", which shows the warning; 5 January does
        ' not.
        Dim strMonth As String = Date.Today.Month.ToString
        If strMonth.Length = 1 Then
            strMonth = "0" & strMonth
        End If

        Dim strDay As String = Date.Today.Day.ToString
        If strDay.Length = 1 Then
            strDay = "0" & strDay
        End If

        'verifica se mês é Janeiro e dia 1
        If strMonth = "01" And (strDay = "01" Or strDay = "02" Or strDay = "03" Or strDay = "04") Then
            BrirobexComponents.MessageBox.Show("Falar com responsável para inicializar contadores de documentos com o valor 1 para iniciar novo período de facturação." & vbLf & vbCr & "Não pode criar documentos enquanto não inicializar os contadores para o novo período de facturação." & vbLf & vbCr & "Se já fez a inicialização dos contadores, ignore esta mensagem.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' Loads the ON_USERS table into the typed dataset. ON_USERSBindingNavigatorSaveItem_Click
        ' later writes edits back through the same adapter.
        ON_USERSTableAdapter.Fill(BrirobexDataSet.ON_USERS)

        LogOff = False
        DelPass = False

        'Mensagens não lidas no SMS
        Dim _smsNotification As Integer = Verifica_Mensagens_Novas(lblUser.Text)

        If _smsNotification > 0 Then
            Dim oToast As New ToastFormSMS(10000, "Tem " & _smsNotification.ToString & " mensagens novas na sua caixa postal. Deseja visualizar agora?")
            With oToast
                .Height = 127
                .Width = 405
                .Show()
            End With
        End If

        'Funcao para ver se Contabilidade é Infologia
        If GetContabilidade() = "Infologia" Then
            ButtonX22.Enabled = True
        Else
            ButtonX22.Enabled = False
        End If

        ' Level 4 users get no MenuPrincipal child. Others get it unless the seller flag is True.
        ' The single hardcoded user name always gets it without a query.
        Select Case lbluserLevel.Text.Substring(0, 1)
            Case "4"
            Case Else
                If Not lblUser.Text = "Sofia" Then
                    If Executa_Query_Retorna_Scalar_Boolean("SELECT VENDEDOR FROM FUNCIONARIOS WHERE APELIDO = '" & Replace(lblUser.Text, "'", "''") & "'", "", "Erro ao verificar se o utilizador é vendedor.", False) = False Then AddChildForm(Of MenuPrincipal)(sender, True, Nothing)
                Else
                    AddChildForm(Of MenuPrincipal)(sender, True, Nothing)
                End If
        End Select

        ' Probes INFORMATION_SCHEMA for a table named PEDIDOS_ONLINE. If the query fails, intPO
        ' stays 0, so ButtonItem83 is hidden as if the table were absent.
        Dim strConn As SqlConnection = Nothing
        Dim intPO As Integer = 0
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Try
            strConn = New SqlConnection(strConnectionString)
            Dim strSQLCmd As New SqlCommand
            strSQLCmd.CommandType = CommandType.Text
            strSQLCmd.CommandText = "SELECT COUNT(*) AS cnt FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'PEDIDOS_ONLINE'"
            strSQLCmd.Connection = strConn
            strConn.Open()

            intPO = strSQLCmd.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar existencia de encomendas online!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            strConn.Close()
        End Try

        If intPO > 0 Then
            ButtonItem83.Visible = True
        Else
            ButtonItem83.Visible = False
        End If

        ' Only the width of RibbonBar5 is fixed at 455; its current height is kept.
        RibbonBar5.Size = New Size(455, RibbonBar5.Height)

    End Sub

#End Region

#Region "FUNCTIONS AND PROCEDURES"

    ''' <summary>
    ''' Reads BuildID from CONFIGURACOES as a string. The function has no declared return type, so
    ''' callers receive an Object. On any failure it warns and returns an empty string.
    ''' </summary>
    Private Function Verifica_BuildID()

        Dim strConn As SqlConnection = Nothing
        Dim strBuild As String = String.Empty
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Try
            strConn = New SqlConnection(strConnectionString)
            Dim strSQLCmd As New SqlCommand
            strSQLCmd.CommandType = CommandType.Text
            strSQLCmd.CommandText = "SELECT BuildID FROM CONFIGURACOES"
            strSQLCmd.Connection = strConn
            strConn.Open()

            strBuild = strSQLCmd.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar versão actual do software!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            strConn.Close()
        End Try

        Return strBuild

    End Function

    ''' <summary>
    ''' Same single-scalar pattern as Verifica_BuildID, but it reads VID and passes the value
    ''' through SimpleCrypt before returning. On a failed read, SimpleCrypt receives an empty
    ''' string.
    ''' </summary>
    Private Function Verifica_Versao()

        Dim strConn As SqlConnection = Nothing
        Dim strBuild As String = String.Empty
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Try
            strConn = New SqlConnection(strConnectionString)
            Dim strSQLCmd As New SqlCommand
            strSQLCmd.CommandType = CommandType.Text
            strSQLCmd.CommandText = "SELECT VID FROM CONFIGURACOES"
            strSQLCmd.Connection = strConn
            strConn.Open()

            strBuild = strSQLCmd.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar versão software!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            strConn.Close()
        End Try

        Return SimpleCrypt(strBuild)

    End Function

    ''' <summary>
    ''' Counts products whose stock is at or below their minimum. A result of 0 can mean either no
    ''' such products or a failed query, since the warning is the only difference.
    ''' </summary>
    Private Function Verifica_Stock_Minimo()

        Dim strConn As SqlConnection = Nothing
        Dim intStock As Integer = 0
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Try
            strConn = New SqlConnection(strConnectionString)
            Dim strSQLCmd As New SqlCommand
            strSQLCmd.CommandType = CommandType.Text
            strSQLCmd.CommandText = "SELECT COUNT(*) FROM PRODUTOS WHERE Existencias <= existen_min"
            strSQLCmd.Connection = strConn
            strConn.Open()

            intStock = strSQLCmd.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar stock minimo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            strConn.Close()
        End Try

        Return intStock

    End Function

    ''' <summary>
    ''' The user name is sent as a parameter and compared with LIKE. Without wildcards this matches
    ''' the exact name, but a % or _ in the name widens the match. A Nothing name is sent as an
    ''' empty string. Only rows with VISTO = '0' are counted, and failure returns 0.
    ''' </summary>
    Private Function Verifica_Mensagens_Novas(ByVal UserID As String)

        Dim strConn As SqlConnection = Nothing
        Dim intMensagens As Integer = 0
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Try
            strConn = New SqlConnection(strConnectionString)
            Dim strSQLCmd As New SqlCommand
            strSQLCmd.CommandType = CommandType.Text
            strSQLCmd.CommandText = "SELECT COUNT(*) FROM SMSS WHERE SMSTO LIKE @UserID AND VISTO = '0'"
            strSQLCmd.Parameters.AddWithValue("@UserID", If(UserID, ""))
            strSQLCmd.Connection = strConn
            strConn.Open()

            intMensagens = strSQLCmd.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar mensagens novas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            strConn.Close()
        End Try

        Return intMensagens

    End Function

    ''' <summary>
    ''' Validate commits the focused control's pending edit, EndEdit pushes the binding source's
    ''' current row into the dataset, and only then does Update write the changed ON_USERS rows. In
    ''' any other order the last edit would not reach the database. No Handles clause is attached
    ''' here.
    ''' </summary>
    Private Sub ON_USERSBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Validate()
        Me.ON_USERSBindingSource.EndEdit()
        Me.ON_USERSTableAdapter.Update(Me.BrirobexDataSet.ON_USERS)

    End Sub

    ''' <summary>
    ''' The child counter is bumped before each non-document form is added. The Documentos handlers
    ''' below do not touch it.
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_ChildFormNumber += 1
        AddChildForm(Of AboutBox1)(sender, True, Nothing)
    End Sub

    Private Sub EncomendasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_ChildFormNumber += 1
        AddChildForm(Of mnuEncomendas)(sender, True, Nothing)
    End Sub

    ''' <summary>
    ''' Repeats the startup unread-message check on each smsTimer tick, so the toast reappears on
    ''' every tick while unread messages remain.
    ''' </summary>
    Private Sub smsTimer_Tick(sender As System.Object, e As System.EventArgs) Handles smsTimer.Tick

        'Mensagens não lidas no SMS
        Dim _smsNotification As Integer = Verifica_Mensagens_Novas(lblUser.Text)
        If _smsNotification > 0 Then
            Dim oToast As New ToastFormSMS(10000, "Tem " & _smsNotification.ToString & " mensagens novas na sua caixa postal. Deseja visualizar agora?")
            With oToast
                .Height = 127
                .Width = 343
                .Show()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Each tick adds one to TempoActualiza. On the 3600th tick the counter resets to zero.
    ''' CheckUpdate then runs on the UI thread, and only if automatic updates are still enabled in
    ''' CONFIGURACOES. The build value read just before is not passed on.
    ''' </summary>
    Private Sub Timer_Actualiza_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_Actualiza.Tick

        'Intervalo de 1 hora
        'Check if there is any update of the application and notify user if any.
        TempoActualiza += 1

        If TempoActualiza = 3600 Then

            TempoActualiza = 0
            If Verifica_Actualizacoes_Automaticas() = True Then
                Dim intBuild As String = Verifica_BuildID()
                CheckUpdate()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Counts TempoRestart down by one per tick and mirrors it in PBarRestart, so TempoRestart must
    ''' stay within the progress bar's range. At zero it hides the bar, restores the status text,
    ''' stops the timer, shows a notice chosen by the idioma setting and exits.
    ''' </summary>
    Private Sub Timer_Restart_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_Restart.Tick

        TempoRestart -= 1
        PBarRestart.Value = TempoRestart

        If TempoRestart = 0 Then

            PBarRestart.Visible = False
            ToolStripStatusLabel4.Text = "Brirobex Software Technologies"
            Timer_Restart.Enabled = False

            ' The notice text depends on the idioma setting. A language value not listed here
            ' shows no notice, but the application still exits.
            Select Case My.Settings.idioma

                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("O programa vai desligar para actualizar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("O programa vai desligar para actualizar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("The application will restart to be updated!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("O programa vai desligar para actualizar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Select

            Application.Exit()

        End If

    End Sub

    ''' <summary>
    ''' Reads the Actualiza_Automatico flag, which both Principal_Load and the hourly timer use to
    ''' decide whether to run CheckUpdate. The scalar is converted to Boolean, and any failure,
    ''' including a conversion error, warns and yields False.
    ''' </summary>
    Private Function Verifica_Actualizacoes_Automaticas()

        Dim strConn As SqlConnection = Nothing
        Dim Actualiza_Automatico As Boolean = False
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Try
            strConn = New SqlConnection(strConnectionString)
            Dim strSQLCmd As New SqlCommand
            strSQLCmd.CommandType = CommandType.Text
            strSQLCmd.CommandText = "SELECT Actualiza_Automatico FROM CONFIGURACOES"
            strSQLCmd.Connection = strConn
            strConn.Open()

            Actualiza_Automatico = strSQLCmd.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar estado das actualizações automáticas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Actualiza_Automatico = False
        Finally
            strConn.Close()
        End Try

        Return Actualiza_Automatico

    End Function

    ''' <summary>
    ''' Reads the IIO flag from CONFIGURACOES with the same pattern. A read or conversion failure
    ''' yields False after the warning.
    ''' </summary>
    Private Function Verifica_BrirobexOptimizer()

        Dim strConn As SqlConnection = Nothing
        Dim IIO As Boolean = False
        Dim strConnectionString As String = My.Settings.BrirobexConnectionString
        Try
            strConn = New SqlConnection(strConnectionString)
            Dim strSQLCmd As New SqlCommand
            strSQLCmd.CommandType = CommandType.Text
            strSQLCmd.CommandText = "SELECT IIO FROM CONFIGURACOES"
            strSQLCmd.Connection = strConn
            strConn.Open()

            IIO = strSQLCmd.ExecuteScalar()
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar estado do Brirobex Optimizer!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            IIO = False
        Finally
            strConn.Close()
        End Try

        Return IIO


    End Function

    ''' <summary>
    ''' Every document button follows the same pattern. TipoDocumento is assigned before
    ''' AddChildForm runs, and the returned Documentos form is kept in ChildDocumentos. The third
    ''' argument is a string built from the sender's ToString and hash code.
    ''' </summary>
    Private Sub ButtonItem28_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem28.Click

        'Tipo Doc: 12 -> Autofatura
        TipoDocumento = "12"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)

    End Sub

    ''' <summary>
    ''' Some document buttons write a click log line with the button's text before opening the form;
    ''' ButtonItem28, 30, 32 and 33 do not.
    ''' </summary>
    Private Sub ButtonItem29_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem29.Click

        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem29.Text)

        TipoDocumento = "3"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)

    End Sub

    Private Sub ButtonItem23_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem23.Click

        m_ChildFormNumber += 1
        AddChildForm(Of Clientes)(sender, True, Nothing)

    End Sub

    ''' <summary>
    ''' ButtonItem30 through ButtonItem34 are among the buttons Principal_Load disables for users
    ''' flagged as sellers.
    ''' </summary>
    Private Sub ButtonItem30_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem30.Click

        'Tipo Doc: 1 -> Factura
        TipoDocumento = "1"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)

    End Sub

    Private Sub ButtonItem31_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem31.Click

        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem31.Text)

        TipoDocumento = "8"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)

    End Sub

    ''' <summary>
    ''' Document type 10. Apart from the code assigned, this handler is the same as the others.
    ''' </summary>
    Private Sub ButtonItem32_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem32.Click

        TipoDocumento = "10"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)

    End Sub

    ''' <summary>
    ''' Document type 11. This handler does not write a log line.
    ''' </summary>
    Private Sub ButtonItem33_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem33.Click

        TipoDocumento = "11"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)

    End Sub

    ''' <summary>
    ''' ButtonItem34 sets document type 13 and logs its click before adding the Documentos child.
    ''' </summary>
    Private Sub ButtonItem34_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem34.Click

        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem34.Text)

        TipoDocumento = "13"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)

    End Sub

    ''' <summary>
    ''' Unlike the document buttons, this opens a Fornecedores child with no extra argument and
    ''' bumps the child counter.
    ''' </summary>
    Private Sub ButtonItem27_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem27.Click

        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem27.Text)

        m_ChildFormNumber += 1
        AddChildForm(Of Fornecedores)(sender, True, Nothing)

    End Sub

    ''' <summary>
    ''' ButtonItem46 sets document type 23 and logs its click first. It is not among the buttons
    ''' Principal_Load disables for users flagged as sellers.
    ''' </summary>
    Private Sub ButtonItem46_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem46.Click

        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem46.Text)

        TipoDocumento = "23"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)

    End Sub


#End Region

#Region "ESPECIFICAS"


#End Region

End Class
