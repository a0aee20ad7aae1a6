' Handles clicks from the main ribbon form. Two handlers load stock report files, point every
' report connection at the application database and show a preview. One handler runs a backup
' through a stored procedure and then copies the resulting file to a path the user picks. Most
' other handlers write a log line and open a child window through AddChildForm or
' AddChildFormArgs. Two helper functions each read one setting from CONFIGURACOES. The shared
' state is the My.Settings connection string and idioma values, plus the form fields TipoDocumento
' and m_ChildFormNumber.
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Linq
Imports DevComponents.DotNetBar.TabStrip
Imports DevComponents
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class Principal
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Menus"

#Region "Produção"

#Region "Módulo de Gestão de Stocks"

#Region "Relatórios"

    ''' <summary>
    ''' Previews the Stock_Minimo report. Any exception while loading the file or rewiring its
    ''' connections is treated as a missing file: the report is disposed and the handler returns
    ''' before any preview is shown.
    ''' </summary>
    Private Sub ButtonItem93_Click(sender As Object, e As EventArgs) Handles ButtonItem93.Click
        '    '***************************************************************
        '    ' Relatório de stocks
        '    '****************************************************************
        Dim Report As FastReport.Report = New FastReport.Report
        Try

            ' The file name is joined to the Reports setting with a backslash, so the setting
            ' holds a folder path with no trailing separator.
            Report.Load(My.Settings.Reports.ToString + "\Stock_Minimo.frx")
            ' Every connection stored in the report dictionary is replaced by the application
            ' connection string, so the report reads the same database as the rest of the program
            ' whatever the .frx file saved.
            For y = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(y).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch

            ' The message text is chosen by the idioma setting. Any value other than the four
            ' listed cases shows no message, but the report is still disposed and the handler
            ' still returns.
            Select Case My.Settings.idioma
                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Select
            Report.Dispose()

            Exit Sub
        End Try

        ' This sets a static FastReport configuration value, so it affects every later preview in
        ' the process, not just this report.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        Report.Show()
        ' Dispose runs only after Show returns, on the success path. The failure path disposes
        ' inside the Catch block.
        Call Report.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same load, rewire, show and dispose steps as ButtonItem93_Click, using
    ''' Stock_Encomendado.frx instead.
    ''' </summary>
    Private Sub ButtonItem94_Click(sender As Object, e As EventArgs) Handles ButtonItem94.Click
        '    '***************************************************************
        '    ' Relatório de artigos abaixo do stock encomendados
        '    '****************************************************************
        Dim Report As FastReport.Report = New FastReport.Report
        Try

            Report.Load(My.Settings.Reports.ToString + "\Stock_Encomendado.frx")
            For y = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(y).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch

            Select Case My.Settings.idioma
                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Select
            Report.Dispose()

            Exit Sub
        End Try

        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        Report.Show()
        Call Report.Dispose()
    End Sub

#End Region

#End Region

#End Region

#Region "Comercial"

#Region "RIBBON: Command Pendentes"

#Region "Comissões de vendedores"

    Private Sub ButtonItem6_Click(sender As Object, e As EventArgs) Handles ButtonItem6.Click
        ' The log line is built as user label, short date, long time, form title and button
        ' caption. Every handler below that calls Escreve_Log uses this same format.
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem6.Text)
        Me.AddChildForm(Of FrmSellerCommissions)(sender, True, Nothing)
    End Sub
#End Region

#Region "Ficheiro SAF-T"
    Private Sub ButtonX27_Click(sender As Object, e As EventArgs) Handles ButtonX27.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonX27.Text)
        ' The SAF-T window gets the connection string as its only constructor argument, passed
        ' through the object array.
        Me.AddChildFormArgs(GetType(frmSaft), sender, New Object() {My.Settings.BrirobexConnectionString}, True, Nothing)
    End Sub

#End Region

#Region "Cópia de segurança da base de dados"
    ''' <summary>
    ''' Makes the backup in two phases. First, the BackupBrirobex procedure writes the file under
    ''' the PBACKUPLOCAL prefix. Second, that file is copied from the PBACKUP prefix to the file
    ''' chosen in the dialog, and the source is deleted. blnError carries a first-phase failure
    ''' forward so the copy and the success message are skipped.
    ''' </summary>
    Private Sub ButtonX28_Click(sender As Object, e As EventArgs) Handles ButtonX28.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonX28.Text)
        Dim blnError As Boolean = False

        Dim strFinalFilename As String = String.Empty

        Dim strDay, strMonth As String
        Dim conCopyBD As SqlClient.SqlConnection = Nothing

        Try

            ' Collapses the start menu before the save dialog opens.
            Me.Office2007StartButton2.Expanded = False

            ' Day and month are zero-padded to two digits. For example, day 5 and month 3 become
            ' "05" and "03", giving the default name "I0503" followed by the four-digit year and
            ' ".bak".
            strDay = DateTime.Now.Day.ToString
            If strDay.Length = 1 Then strDay = "0" + strDay
            strMonth = DateTime.Now.Month.ToString
            If strMonth.Length = 1 Then strMonth = "0" + strMonth

            Me.SaveFileDialog1.FileName = "I" + strDay + strMonth + DateTime.Now.Year.ToString + ".bak"

            ' Cancelling returns before any connection is opened, so nothing is logged beyond the
            ' click and no message is shown.
            If Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub


            strFinalFilename = SaveFileDialog1.FileName

            '1º efectuar o backup
            conCopyBD = New SqlClient.SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmdCopyBD As New SqlClient.SqlCommand
            With cmdCopyBD
                .CommandType = CommandType.Text
                .CommandText = "SELECT PBACKUPLOCAL FROM CONFIGURACOES"
                .Connection = conCopyBD
                conCopyBD.Open()
            End With
            ' ExecuteScalar returns the first column of the first row. If CONFIGURACOES has
            ' several rows, only that first value is used as the backup prefix.
            Dim strCopyBD As String = cmdCopyBD.ExecuteScalar
            Dim cmdBackupBD As New SqlClient.SqlCommand
            With cmdBackupBD

                .CommandText = "BackupBrirobex"
                .CommandType = CommandType.StoredProcedure
                .Connection = conCopyBD

                ' The prefix and the file name are concatenated with no separator, so PBACKUPLOCAL
                ' must end with its own path separator for the file to land inside that folder.
                Dim _F_BD As String = strCopyBD + "I" + strDay + strMonth + DateTime.Now.Year.ToString + ".bak"

                ' The parameter size follows the length of the full path, so the PBACKUPLOCAL
                ' prefix is passed whole.
                .Parameters.Add("@Param1", SqlDbType.VarChar, _F_BD.Length).Value = _F_BD
                ' Any exception from the procedure lands in the Catch block below, which closes
                ' the connection and sets blnError.
                .ExecuteNonQuery()
                conCopyBD.Close()
            End With

            Application.DoEvents()
        Catch
            ' Setting the flag here stops the second phase from running, so no copy is attempted
            ' after a failed backup.
            blnError = True
            If conCopyBD IsNot Nothing Then conCopyBD.Close()

            Select Case My.Settings.idioma
                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Erro ao efectuar cópia de segurança!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Erro ao efectuar cópia de segurança!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Error making the backup!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Erro ao efectuar cópia de segurança!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select
            Application.DoEvents()
        End Try

        If blnError = False Then

            ' The second phase uses a separate connection, because conCopyBD was already closed at
            ' the end of the first phase.
            Dim conBackupServer As New SqlClient.SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmdBackupServer As New SqlClient.SqlCommand
            With cmdBackupServer
                .CommandType = CommandType.Text
                ' The copy step below looks for the same generated name under this prefix. PBACKUP
                ' must therefore reach the file the procedure wrote, or both copy attempts fail.
                .CommandText = "SELECT PBACKUP FROM CONFIGURACOES"
                .Connection = conBackupServer
            End With
            Dim strBackupServer As String = String.Empty
            Try
                conBackupServer.Open()
                strBackupServer = cmdBackupServer.ExecuteScalar
            Catch ex As Exception
                BrirobexComponents.MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Returning here still runs the Finally block, so the connection is closed. No
                ' success message is shown.
                Exit Sub
            Finally
                conBackupServer.Close()
            End Try

            ' The day and month are rebuilt with the same padding, so the source name is formed
            ' exactly as the name handed to the procedure.
            Dim strNewDay As String = DateTime.Now.Day.ToString
            If strNewDay.Length = 1 Then strNewDay = "0" + strNewDay

            Dim strNewMonth As String = DateTime.Now.Month.ToString
            If strNewMonth.Length = 1 Then strNewMonth = "0" + strNewMonth

            Try

                ' The overwrite argument is True, so a file that already exists at the chosen path
                ' is replaced without asking.
                My.Computer.FileSystem.CopyFile(strBackupServer + "I" + strNewDay + strNewMonth + DateTime.Now.Year.ToString + ".bak", strFinalFilename, True)
                Application.DoEvents()

                Try
                    ' The source file is deleted only after the copy succeeds. A failed delete is
                    ' swallowed, and the backup still counts as successful.
                    My.Computer.FileSystem.DeleteFile(strBackupServer + "I" + strNewDay + strNewMonth + DateTime.Now.Year.ToString + ".bak")
                Catch
                End Try
                Application.DoEvents()

            Catch

                ' If copying the ".bak" file throws, the same name with a ".b"
                ' extension is tried. A failed delete after a successful copy is ignored.
                Try
                    My.Computer.FileSystem.CopyFile(strBackupServer + "I" + strNewDay + strNewMonth + DateTime.Now.Year.ToString + ".b", strFinalFilename, True)
                    Application.DoEvents()

                    ' In this fallback, a failed delete is not swallowed. It shows the exception
                    ' and marks the whole backup as failed, even though the copy has already
                    ' completed.
                    My.Computer.FileSystem.DeleteFile(strBackupServer + "I" + strNewDay + strNewMonth + DateTime.Now.Year.ToString + ".b")
                    Application.DoEvents()
                Catch ex As Exception
                    BrirobexComponents.MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    blnError = True
                End Try
            End Try

            Application.DoEvents()

            ' The success message appears only when neither the first phase nor either copy path
            ' set blnError.
            If blnError = False Then
                Select Case My.Settings.idioma
                    Case "de-DE"
                        BrirobexComponents.MessageBox.Show("Cópia de segurança efectuada com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "fr-FR"
                        BrirobexComponents.MessageBox.Show("Cópia de segurança efectuada com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "en-EN"
                        BrirobexComponents.MessageBox.Show("Backup completed successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "pt-PT"
                        BrirobexComponents.MessageBox.Show("Cópia de segurança efectuada com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Select
                Application.DoEvents()
            End If

        End If

        Application.DoEvents()

    End Sub
#End Region

#Region "Recibos de Clientes"
    Private Sub ButtonItem7_Click(sender As Object, e As EventArgs) Handles ButtonItem7.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem7.Text)
        Me.AddChildForm(Of ResPagamentos)(sender, True, Nothing)
    End Sub
#End Region

#Region "Pagamentos a Fornecedores"
    Private Sub ButtonItem9_Click(sender As Object, e As EventArgs) Handles ButtonItem9.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem9.Text)
        Me.AddChildForm(Of ResPagamentos_FOR)(sender, True, Nothing)
    End Sub
#End Region

#Region "Ordens Pendentes"
    Private Sub ButtonItem5_Click(sender As Object, e As EventArgs) Handles ButtonItem5.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem5.Text)
        Me.AddChildForm(Of OrdensPendentes)(sender, True, Nothing)

    End Sub
#End Region

#Region "Retenções de Clientes"
    Private Sub ButtonItem10_Click(sender As Object, e As EventArgs) Handles ButtonItem10.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem10.Text)
        ' TipoDocumento is assigned before AddChildForm runs, so it already holds "15" while the
        ' Documentos window is being created.
        TipoDocumento = "15"
        ' The key combines the sender's text with its hash code, so each ribbon item produces its
        ' own key. The returned window is kept in ChildDocumentos.
        Me.ChildDocumentos = Me.AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode())
    End Sub
#End Region

#Region "Contas Correntes"
    Private Sub ButtonItem11_Click(sender As Object, e As EventArgs) Handles ButtonItem11.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem11.Text)
        Me.AddChildForm(Of VerChanges)(sender, True, Nothing)
    End Sub
#End Region

#Region "Retenções de Clientes"
    Private Sub ButtonItem13_Click(sender As Object, e As EventArgs) Handles ButtonItem13.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem13.Text)
        Me.AddChildForm(Of Retencoes_Clientes)(sender, True, Nothing)
    End Sub
#End Region

#Region "Retenções a Fornecedores"
    Private Sub ButtonItem43_Click(sender As Object, e As EventArgs) Handles ButtonItem43.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem43.Text)
        Me.AddChildForm(Of Retencoes_Fornecedores)(sender, True, Nothing)
    End Sub
#End Region

#Region "Controlo de linhas"
    Private Sub ButtonItem47_Click(sender As Object, e As EventArgs) Handles ButtonItem47.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem47.Text)
        Me.AddChildForm(Of Controlo_Linhas)(sender, True, Nothing)
    End Sub
#End Region

#End Region

#Region "RIBBON: Documentos de Venda"
    Private Sub ButtonItem61_Click(sender As Object, e As EventArgs) Handles ButtonItem61.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem61.Text)
        ' Uses the same pattern as ButtonItem10_Click, with document type "9".
        TipoDocumento = "9"
        Me.ChildDocumentos = Me.AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode())
    End Sub
#End Region

#Region "RIBBON: Bancos"
    'bancos
    Private Sub ButtonX21_Click(sender As Object, e As EventArgs) Handles ButtonX21.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonX21.Text)
        Me.AddChildForm(Of Bancos)(sender, True, Nothing)
    End Sub
#End Region

#Region "RIBBON: Talão de Deposito"
    Private Sub ButtonItem81_Click(sender As Object, e As EventArgs) Handles ButtonItem81.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem81.Text)
        Me.AddChildForm(Of TalaoDeposito)(sender, True, Nothing)
    End Sub
#End Region

#Region "Gestão de Letras"
    Private Sub ButtonItem82_Click(sender As Object, e As EventArgs) Handles ButtonItem82.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem82.Text)
        ' The bills window is given "Create" and its three optional arguments, empty, as Activator fills no optional parameter.
        Me.AddChildFormArgs(GetType(Letras), sender, New Object() {"Create", "", "", ""}, True, Nothing)
    End Sub
#End Region

#Region "Encomendas"
    Private Sub ButtonItem83_Click(sender As Object, e As EventArgs) Handles ButtonItem83.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem83.Text)
        Me.AddChildForm(Of PedidosOnline)(sender, True, Nothing)
    End Sub
#End Region

#End Region

#Region "SISTEMA"

#Region "Procurar actualizações"
    Private Sub ButtonItem88_Click(sender As Object, e As EventArgs) Handles ButtonItem88.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + ButtonItem88.Text)

        Try
            ' Starts the updater from the application folder. Any failure to start it, such as a
            ' missing executable, shows a warning.
            Process.Start(Application.StartupPath & "\" & "BrirobexUpdater.exe")

        Catch
            BrirobexComponents.MessageBox.Show("Erro ao procurar actualizações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

#End Region

#End Region

#End Region

#Region "Truques e Dicas"

    Private Sub BtnAuditarDocs_Click(sender As Object, e As EventArgs) Handles BtnAuditarDocs.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + BtnAuditarDocs.Text)
        Me.AddChildForm(Of FrmAuditarDocs)(sender, True, Nothing)
    End Sub

    Private Sub BtnTicket_Click(sender As Object, e As EventArgs) Handles BtnTicket.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + BtnTicket.Text)
        ' The child form counter is incremented before each of these windows opens. The handlers
        ' above open their windows without touching it.
        Me.m_ChildFormNumber += 1
        Me.AddChildForm(Of FrmTicket)(sender, True, Nothing)
    End Sub

    Private Sub BtnImpairments_Click(sender As Object, e As EventArgs) Handles BtnImpairments.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + BtnImpairments.Text)
        Me.m_ChildFormNumber += 1
        Me.AddChildForm(Of FrmImpairments)(sender, True, Nothing)
    End Sub

    Private Sub BtnFileToDoc_Click(sender As Object, e As EventArgs) Handles BtnFileToDoc.Click
        Escreve_Log(lblUser.Text + " : " + Now.ToShortDateString + " - " + Now.ToLongTimeString & " @ " & Me.Text & " - Click: " + BtnFileToDoc.Text)
        Me.m_ChildFormNumber += 1
        Me.AddChildForm(Of FrmFileToDoc)(sender, True, Nothing)
    End Sub

    ''' <summary>
    ''' Returns the BD_updateServer value from the first CONFIGURACOES row. On an exception it shows
    ''' a warning and returns the empty string it started with. If the table has no rows,
    ''' ExecuteScalar yields Nothing. There is no return type, so the value comes back typed as
    ''' Object.
    ''' </summary>
    Private Function Get_BD_updateServer()
        Dim cBD As SqlConnection = Nothing
        Dim strBD_updateServer As String = String.Empty
        Dim _ConnStr_BD As String = My.Settings.BrirobexConnectionString
        Try
            cBD = New SqlClient.SqlConnection(_ConnStr_BD)
            Dim Cmd_BD_updateServer As New SqlCommand
            With Cmd_BD_updateServer
                .CommandType = CommandType.Text
                .CommandText = "SELECT BD_updateServer FROM CONFIGURACOES"

                .Connection = cBD
                cBD.Open()
                strBD_updateServer = .ExecuteScalar
            End With

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar servidor de actualizações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Close runs in Finally, so the connection is closed whether or not the query
            ' succeeded.
            cBD.Close()
        End Try
        Return strBD_updateServer
    End Function

    ''' <summary>
    ''' Mirrors Get_BD_updateServer, reading the BD_updateFileName column instead and showing its
    ''' own warning text on failure.
    ''' </summary>
    Private Function Get_BD_updateFileName()
        Dim cBD As SqlConnection = Nothing
        Dim strBD_updateFileName As String = String.Empty
        Dim _ConnStr_BD As String = My.Settings.BrirobexConnectionString
        Try
            cBD = New SqlClient.SqlConnection(_ConnStr_BD)
            Dim Cmd_BD_updateFileName As New SqlCommand
            With Cmd_BD_updateFileName
                .CommandType = CommandType.Text
                .CommandText = "SELECT BD_updateFileName FROM CONFIGURACOES"

                .Connection = cBD
                cBD.Open()
                strBD_updateFileName = .ExecuteScalar
            End With

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar ficheiro de actualização no servidor de actualizações!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            cBD.Close()
        End Try
        ' The empty string assigned at the start is what the caller receives whenever the query
        ' throws.
        Return strBD_updateFileName
    End Function

#End Region

End Class
