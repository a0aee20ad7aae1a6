Partial Public Class Principal
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Documentos"


    ''' <summary>
    ''' Logs the click, sets TipoDocumento to "14" and opens a Documentos child, keeping the form
    ''' that AddChildForm returns in ChildDocumentos. ButtonItem58, 59 and 60 repeat these three
    ''' steps with their own codes.
    ''' </summary>
    Private Sub ButtonItem52_Click(sender As Object, e As EventArgs) Handles ButtonItem52.Click
        ' Each log entry reads "user : short date - long time @ window title - Click: button
        ' text".
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem52.Text)

        ' TipoDocumento is a string field of the form, not a number. Each document button in this
        ' file overwrites it, so it holds the code of the most recent click.
        TipoDocumento = "14"
        ' TipoDocumento is assigned first, so it already holds this button's code when the
        ' Documentos form is created. The third argument joins the clicked item's text and hash
        ' code, which gives each document button its own value. The other screens pass Nothing.
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)
    End Sub

    ''' <summary>
    ''' Opens mnuGuiasFornecedores without writing a log entry, and the form that AddChildForm
    ''' returns is not kept.
    ''' </summary>
    Private Sub ButtonItem53_Click(sender As Object, e As EventArgs) Handles ButtonItem53.Click
        ' This counter only rises in this file. Some handlers bump it and others do not:
        ' ButtonItem12, ButtonItem25, ButtonItem38 and the document buttons leave it unchanged.
        m_ChildFormNumber += 1
        AddChildForm(Of mnuGuiasFornecedores)(sender, True, Nothing)
    End Sub

    ''' <summary>
    ''' Same steps as ButtonItem52 with the code "17". The log line uses ButtonItem58's own text.
    ''' </summary>
    Private Sub ButtonItem58_Click(sender As Object, e As EventArgs) Handles ButtonItem58.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem58.Text)

        ' The four document codes set in this region are "14", "17", "18" and "25", one per
        ' button.
        TipoDocumento = "17"
        ' ChildDocumentos is replaced on every document click, so after two document screens are
        ' opened it refers only to the second. If sender.ToString gives "A" and GetHashCode gives
        ' 42, the third argument is "A:42".
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)
    End Sub

    ''' <summary>
    ''' Same steps with the code "18".
    ''' </summary>
    Private Sub ButtonItem59_Click(sender As Object, e As EventArgs) Handles ButtonItem59.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem59.Text)

        TipoDocumento = "18"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)
    End Sub

    ''' <summary>
    ''' Same steps with the code "25", the last of the four document buttons.
    ''' </summary>
    Private Sub ButtonItem60_Click(sender As Object, e As EventArgs) Handles ButtonItem60.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem60.Text)

        TipoDocumento = "25"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, sender.ToString & ":" & sender.GetHashCode)
    End Sub

#End Region

#Region "Mapa de Trabalhos"
    ''' <summary>
    ''' Opens Mapa_Trabalhos without writing a log entry.
    ''' </summary>
    Private Sub ButtonItem12_Click(sender As Object, e As EventArgs) Handles ButtonItem12.Click
        AddChildForm(Of Mapa_Trabalhos)(sender, True, Nothing)
    End Sub
#End Region

#Region "Produtos"
    ''' <summary>
    ''' Many handlers below share this two-line shape: raise the counter, then open one screen with
    ''' a Nothing third argument.
    ''' </summary>
    Private Sub ButtonItem19_Click(sender As Object, e As EventArgs) Handles ButtonItem19.Click
        ' The counter is raised before AddChildForm runs, so the new value is already in place
        ' when the child form is created.
        m_ChildFormNumber += 1
        AddChildForm(Of Produtos)(sender, True, Nothing)
    End Sub

#End Region

#Region "Categorias"
    ''' <summary>
    ''' Opens Categorias with no log entry.
    ''' </summary>
    Private Sub ButtonItem20_Click(sender As Object, e As EventArgs) Handles ButtonItem20.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Categorias)(sender, True, Nothing)
    End Sub

#End Region

#Region "Tabelas de Preços"
    ''' <summary>
    ''' Opens Tabelas_Precos with no log entry.
    ''' </summary>
    Private Sub ButtonItem21_Click(sender As Object, e As EventArgs) Handles ButtonItem21.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Tabelas_Precos)(sender, True, Nothing)
    End Sub

#End Region

#Region "Stocks"
    ''' <summary>
    ''' No log entry is written for FrmStock either. Among the screen openers here, only the
    ''' document buttons and the SAFT button call Escreve_Log.
    ''' </summary>
    Private Sub BtnItemStock_Click(sender As Object, e As EventArgs) Handles BtnItemStock.Click
        m_ChildFormNumber += 1
        AddChildForm(Of FrmStock)(sender, True, Nothing)
    End Sub

#End Region

#Region "SMS"
    ''' <summary>
    ''' Opens Smss and, like Mapa_Trabalhos, writes no log entry.
    ''' </summary>
    Private Sub ButtonItem25_Click(sender As Object, e As EventArgs) Handles ButtonItem25.Click
        AddChildForm(Of Smss)(sender, True, Nothing)

    End Sub
#End Region

#Region "SAFT"
    ''' <summary>
    ''' The click is logged first, so the entry is written even if frmSaft then fails to open.
    ''' </summary>
    Private Sub ButtonItem38_Click(sender As Object, e As EventArgs) Handles ButtonItem38.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: " & ButtonItem38.Text)

        ' This screen is opened through AddChildFormArgs with its type and an argument array
        ' instead of the generic overload. The array carries the connection string from settings.
        AddChildFormArgs(GetType(frmSaft), sender, New Object() {My.Settings.BrirobexConnectionString}, True, Nothing)

    End Sub
#End Region

#Region "Utilizadores"
    ''' <summary>
    ''' Opens Utilizadores without logging.
    ''' </summary>
    Private Sub ButtonX16_Click(sender As Object, e As EventArgs) Handles ButtonX16.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Utilizadores)(sender, True, Nothing)
    End Sub

#End Region

#Region "Assistente Configuração"
    ''' <summary>
    ''' Opens Alt_Login from the configuration assistant button, with no log entry.
    ''' </summary>
    Private Sub ButtonX13_Click(sender As Object, e As EventArgs) Handles ButtonX13.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Alt_Login)(sender, True, Nothing)
    End Sub

#End Region

#Region "TRocar idioma Sistema"
    ''' <summary>
    ''' ButtonX17 to ButtonX20 share one shape: store a culture code in idioma, ask in that language
    ''' whether to restart, and on Yes remove the current user's ON_USERS entry and then restart.
    ''' </summary>
    Private Sub ButtonX17_Click(sender As Object, e As EventArgs) Handles ButtonX17.Click
        ' The new language is saved before the prompt. It is kept even if the user answers No, and
        ' it applies at the next start. The stored string must match the Case labels in the report
        ' handlers below. "es-ES" has a Case in the four debt map handlers of this file; elsewhere a
        ' failed report load with that setting returns without any message.
        My.Settings.idioma = "es-ES"
        ' Save writes the value straight away, so it is not lost if the restart later in this
        ' handler fails and is swallowed.
        My.Settings.Save()

        ' Only DialogResult.Yes continues. No, or closing the box, leaves the user entry and the
        ' running session as they are.
        If BrirobexComponents.MessageBox.Show("Tenga di recomenzar el programa para cambiar la configuración." & vbCrLf & "Desea recomenzar ahora ?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The entry is deleted by the label text, so lblUser must hold exactly the name stored
            ' in ON_USERS. Update then sends the dataset's ON_USERS changes. Both steps run before
            ' Restart.
            ON_USERSTableAdapter.DeleteUser(lblUser.Text)
            ON_USERSTableAdapter.Update(BrirobexDataSet.ON_USERS)

            ' An exception raised while restarting is swallowed by the empty Catch, and the handler
            ' simply returns.
            Try
                ' Application.Restart closes the application and starts a new instance of it.
                System.Windows.Forms.Application.Restart()

            Catch
            End Try
        End If

    End Sub

    ''' <summary>
    ''' French variant of ButtonX17. The prompt is in French, and "fr-FR" matches a Case label in
    ''' the report handlers.
    ''' </summary>
    Private Sub ButtonX18_Click(sender As Object, e As EventArgs) Handles ButtonX18.Click
        My.Settings.idioma = "fr-FR"
        My.Settings.Save()

        If BrirobexComponents.MessageBox.Show("Vous devez reiniciez le programme pour modifier la configuration." & vbCrLf & "Voulez reiniciez maintenant ?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' As in ButtonX17, the entry is deleted by lblUser.Text and the dataset is updated
            ' before the restart is attempted.
            ON_USERSTableAdapter.DeleteUser(lblUser.Text)
            ON_USERSTableAdapter.Update(BrirobexDataSet.ON_USERS)

            Try
                ' If the restart fails it is swallowed, and the session keeps running with the new
                ' language already saved.
                System.Windows.Forms.Application.Restart()

            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' English variant. "en-EN" must stay spelled exactly like this to match the "en-EN" Case
    ''' labels in the report handlers.
    ''' </summary>
    Private Sub ButtonX19_Click(sender As Object, e As EventArgs) Handles ButtonX19.Click
        My.Settings.idioma = "en-EN"
        My.Settings.Save()

        If BrirobexComponents.MessageBox.Show("You must restart the program to change the configuration." & vbCrLf & "Do you wish to restart now ?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ON_USERSTableAdapter.DeleteUser(lblUser.Text)
            ON_USERSTableAdapter.Update(BrirobexDataSet.ON_USERS)

            Try
                System.Windows.Forms.Application.Restart()

            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Portuguese variant storing "pt-PT". None of the four language buttons stores "de-DE",
    ''' although the report handlers have a Case for it.
    ''' </summary>
    Private Sub ButtonX20_Click(sender As Object, e As EventArgs) Handles ButtonX20.Click
        My.Settings.idioma = "pt-PT"
        My.Settings.Save()

        If BrirobexComponents.MessageBox.Show("Tem de reiniciar o programa para modificar a configuração." & vbCrLf & "Deseja reiniciar agora ?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ON_USERSTableAdapter.DeleteUser(lblUser.Text)
            ON_USERSTableAdapter.Update(BrirobexDataSet.ON_USERS)
            Try
                System.Windows.Forms.Application.Restart()
            Catch
            End Try
        End If
    End Sub


#End Region

#Region "Importar Dados"
    ''' <summary>
    ''' Opens Exporta_InfologiaNEW from the data import region.
    ''' </summary>
    Private Sub ButtonX22_Click(sender As Object, e As EventArgs) Handles ButtonX22.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Exporta_InfologiaNEW)(sender, True, Nothing)

    End Sub

#End Region

#Region "Configurações do Sistema"
    Private Sub ButtonItem42_Click(sender As Object, e As EventArgs) Handles ButtonItem42.Click
        ' A new ConfsPass dialog is created on every click, so it must return OK each time before
        ' Configuracoes opens.
        Dim dlg As New ConfsPass()

        ' Configuracoes opens, and the counter rises, only when the ConfsPass dialog returns OK.
        ' Any other result does nothing.
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_ChildFormNumber += 1
            AddChildForm(Of Configuracoes)(sender, True, Nothing)
        End If

    End Sub
#End Region

#Region "Controlo de débitos clientes"

    ''' <summary>
    ''' Opens Controlo_Deb_ClientesNEW.
    ''' </summary>
    Private Sub ButtonItem74_Click(sender As Object, e As EventArgs) Handles ButtonItem74.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Controlo_Deb_ClientesNEW)(sender, True, Nothing)
    End Sub
#End Region

#Region "Mapa geral de débitos clientes"
    ''' <summary>
    ''' Asks whether to print the detailed map, loads the matching .frx, points its connections at
    ''' the application database, then previews it. On any failure it shows a localized message,
    ''' disposes the report and returns. ButtonItem76, 70 and 71 repeat this flow with other file
    ''' names.
    ''' </summary>
    Private Sub ButtonItem75_Click(sender As Object, e As EventArgs) Handles ButtonItem75.Click
        ' Rp is created before the Try, so both the Catch path and the normal path can dispose it.
        Dim Rp As New FastReport.Report

        Try
            ' The question is always asked in Portuguese, whatever idioma holds. Only the failure
            ' message below follows the language setting.
            If BrirobexComponents.MessageBox.Show("Deseja imprimir o mapa detalhado?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Reports must hold a folder path without a trailing separator. A setting of "Rep"
                ' gives "Rep\MapaGeralDebitos.frx". Yes loads the detailed layout, and No loads
                ' the file of the same name with "_TL".
                Rp.Load(My.Settings.Reports.ToString & "\MapaGeralDebitos.frx")

                ' Every connection stored in the report is pointed at the application's connection
                ' string, so the database saved inside the .frx is not the one queried. A report
                ' with no connections skips the loop.
                For iCount As Integer = 0 To Rp.Dictionary.Connections.Count - 1
                    Rp.Dictionary.Connections.Item(iCount).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Else
                Rp.Load(My.Settings.Reports.ToString & "\MapaGeralDebitos_TL.frx")

                ' The same connection loop appears in both branches, so whichever file was chosen
                ' ends up querying BrirobexConnectionString.
                For iCount As Integer = 0 To Rp.Dictionary.Connections.Count - 1
                    Rp.Dictionary.Connections.Item(iCount).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            End If

        Catch
            ' Any exception from Load or from the connection loop lands here, not only a missing
            ' file, and each branch shows a fixed "not found" text. Only five codes have a branch.
            ' Any other value shows nothing and still leaves through Exit Sub.
            Select Case My.Settings.idioma
                ' The "de-DE" branch shows the same text as the "pt-PT" branch.
                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Fichier de rapport introuvable!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "es-ES"
                    BrirobexComponents.MessageBox.Show("¡Archivo de informe no encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
            ' Dispose runs before Exit Sub, so the report is released on the failure path too, and
            ' the preview settings below are not touched.
            Rp.Dispose()
            Exit Sub
        End Try

        ' PreviewSettings is global FastReport configuration. This button set applies to every
        ' preview opened later in the process, not only this one.
        With FastReport.Utils.Config.PreviewSettings
            .Buttons = FastReport.PreviewButtons.All
        End With

        ' Show opens the preview of the loaded and rebound report, and Dispose runs as soon as
        ' Show returns.
        Rp.Show()
        Rp.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as ButtonItem75 for the monthly map. Yes loads MapaDebitosMensal.frx and No loads
    ''' MapaDebitosMensal_TL.frx.
    ''' </summary>
    Private Sub ButtonItem76_Click(sender As Object, e As EventArgs) Handles ButtonItem76.Click
        Dim Rp As New FastReport.Report

        Try
            If BrirobexComponents.MessageBox.Show("Deseja imprimir o mapa detalhado?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' With Reports set to "Rep", this loads "Rep\MapaDebitosMensal.frx".
                Rp.Load(My.Settings.Reports.ToString & "\MapaDebitosMensal.frx")

                ' Rebinding must come after Load, because the connections the loop goes through
                ' are the ones read from the file.
                For iCount As Integer = 0 To Rp.Dictionary.Connections.Count - 1
                    Rp.Dictionary.Connections.Item(iCount).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Else
                Rp.Load(My.Settings.Reports.ToString & "\MapaDebitosMensal_TL.frx")

                For iCount As Integer = 0 To Rp.Dictionary.Connections.Count - 1
                    Rp.Dictionary.Connections.Item(iCount).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            End If

        Catch
            ' The language cases and messages are the same as in ButtonItem75. Each handler has
            ' its own copy, so a change to one is not picked up by the others.
            Select Case My.Settings.idioma
                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Fichier de rapport introuvable!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "es-ES"
                    BrirobexComponents.MessageBox.Show("¡Archivo de informe no encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
            Rp.Dispose()
            ' Exit Sub skips both the PreviewSettings change and Show.
            Exit Sub
        End Try

        ' Each of the four map handlers writes this global setting again after every successful
        ' load.
        With FastReport.Utils.Config.PreviewSettings
            .Buttons = FastReport.PreviewButtons.All
        End With

        Rp.Show()
        Rp.Dispose()

    End Sub

#End Region

#Region "Controlo de débitos fornecedores"
    Private Sub ButtonItem69_Click(sender As Object, e As EventArgs) Handles ButtonItem69.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Controlo_Deb_FornecedoresNEW)(sender, True, Nothing)

    End Sub

#End Region

#Region "Mapa geral de débitos fornecedores"
    ''' <summary>
    ''' Supplier version of the general debt map. It loads MapaGeralDebitosFornecedores.frx, or the
    ''' _TL variant when the user answers No.
    ''' </summary>
    Private Sub ButtonItem70_Click(sender As Object, e As EventArgs) Handles ButtonItem70.Click
        Dim Rp As New FastReport.Report

        Try
            If BrirobexComponents.MessageBox.Show("Deseja imprimir o mapa detalhado?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Rp.Load(My.Settings.Reports.ToString & "\MapaGeralDebitosFornecedores.frx")

                For iCount As Integer = 0 To Rp.Dictionary.Connections.Count - 1
                    Rp.Dictionary.Connections.Item(iCount).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Else
                ' With Reports set to "Rep", No loads "Rep\MapaGeralDebitosFornecedores_TL.frx".
                Rp.Load(My.Settings.Reports.ToString & "\MapaGeralDebitosFornecedores_TL.frx")

                For iCount As Integer = 0 To Rp.Dictionary.Connections.Count - 1
                    Rp.Dictionary.Connections.Item(iCount).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            End If

        Catch
            ' An idioma value that matches no Case, such as "en-US", makes a load failure silent
            ' apart from the early return.
            Select Case My.Settings.idioma
                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Fichier de rapport introuvable!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "es-ES"
                    BrirobexComponents.MessageBox.Show("¡Archivo de informe no encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
            ' The report is released before leaving, as in the other map handlers.
            Rp.Dispose()
            Exit Sub
        End Try

        With FastReport.Utils.Config.PreviewSettings
            .Buttons = FastReport.PreviewButtons.All
        End With

        Rp.Show()
        Rp.Dispose()

    End Sub

    ''' <summary>
    ''' Supplier monthly map. Its file names add "_For" to the customer monthly names:
    ''' MapaDebitosMensal_For.frx and MapaDebitosMensal_For_TL.frx.
    ''' </summary>
    Private Sub ButtonItem71_Click(sender As Object, e As EventArgs) Handles ButtonItem71.Click
        Dim Rp As New FastReport.Report

        Try
            If BrirobexComponents.MessageBox.Show("Deseja imprimir o mapa detalhado?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Rp.Load(My.Settings.Reports.ToString & "\MapaDebitosMensal_For.frx")

                For iCount As Integer = 0 To Rp.Dictionary.Connections.Count - 1
                    Rp.Dictionary.Connections.Item(iCount).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            Else
                ' Here "_TL" comes after "_For", not before it.
                Rp.Load(My.Settings.Reports.ToString & "\MapaDebitosMensal_For_TL.frx")

                For iCount As Integer = 0 To Rp.Dictionary.Connections.Count - 1
                    Rp.Dictionary.Connections.Item(iCount).ConnectionString = My.Settings.BrirobexConnectionString
                Next
            End If

        Catch
            ' Same five-way message choice as the other three map handlers.
            Select Case My.Settings.idioma
                Case "de-DE"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "fr-FR"
                    BrirobexComponents.MessageBox.Show("Fichier de rapport introuvable!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "en-EN"
                    BrirobexComponents.MessageBox.Show("Report file not found!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "pt-PT"
                    BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "es-ES"
                    BrirobexComponents.MessageBox.Show("¡Archivo de informe no encontrado!", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
            Rp.Dispose()
            Exit Sub
        End Try

        With FastReport.Utils.Config.PreviewSettings
            .Buttons = FastReport.PreviewButtons.All
        End With

        ' The preview is shown, and the report is disposed once Show returns.
        Rp.Show()
        Rp.Dispose()
    End Sub

#End Region

#Region "Conta Corrente Clientes"
    ''' <summary>
    ''' Opens ContaCorrente_ClientesNEW. Its supplier counterpart is ButtonItem73 just below.
    ''' </summary>
    Private Sub ButtonItem72_Click(sender As Object, e As EventArgs) Handles ButtonItem72.Click
        m_ChildFormNumber += 1
        AddChildForm(Of ContaCorrente_ClientesNEW)(sender, True, Nothing)

    End Sub

#End Region

#Region "Conta Corrente Fornecedores"
    ''' <summary>
    ''' Opens ContaCorrente_FornecedoresNEW, with no log entry.
    ''' </summary>
    Private Sub ButtonItem73_Click(sender As Object, e As EventArgs) Handles ButtonItem73.Click
        m_ChildFormNumber += 1
        AddChildForm(Of ContaCorrente_FornecedoresNEW)(sender, True, Nothing)

    End Sub
#End Region

#Region "Grupos de Clientes"

    ''' <summary>
    ''' Opens Grupos_Clientes.
    ''' </summary>
    Private Sub ButtonItem24_Click(sender As Object, e As EventArgs) Handles ButtonItem24.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Grupos_Clientes)(sender, True, Nothing)

    End Sub
#End Region

#Region "Tipos de Rappel"

    ''' <summary>
    ''' Opens Tipos_Rappel.
    ''' </summary>
    Private Sub ButtonItem26_Click(sender As Object, e As EventArgs) Handles ButtonItem26.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Tipos_Rappel)(sender, True, Nothing)

    End Sub
#End Region

#Region "Expandir Ribbon"
    ''' <summary>
    ''' Toggles the ribbon between expanded and collapsed using only RExpand. The ribbon's own
    ''' Expanded value is not read here, so RExpand must be kept in step with it.
    ''' </summary>
    Private Sub ButtonItem22_Click(sender As Object, e As EventArgs) Handles ButtonItem22.Click

        ' When RExpand is True the ribbon is treated as open and is collapsed.
        If RExpand = True Then
            RibbonControl1.Expanded = False
            ' The tooltip and image describe what the next click will do, not the current state.
            ButtonItem22.Tooltip = "Expandir barra de atalhos"
            ButtonItem22.Image = My.Resources.explandable2
            ' RExpand is flipped after the ribbon and button are updated, so the next click takes
            ' the other branch.
            RExpand = False
            ' The log text here is fixed, "Encolher Ribbon" or "Expandir Ribbon", rather than the
            ' button text the other handlers log.
            Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: Encolher Ribbon")

        Else
            ' The expanding branch mirrors the one above, with the other tooltip and image.
            RibbonControl1.Expanded = True
            ButtonItem22.Tooltip = "Encolher barra de atalhos"
            ButtonItem22.Image = My.Resources.explandable3
            RExpand = True
            Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: Expandir Ribbon")

        End If

    End Sub
#End Region

#Region "Estilos de Janela"
    ''' <summary>
    ''' Each style button logs the click, applies a DotNetBar eStyle to StyleManager1 and saves the
    ''' same value as a string in Estilo.
    ''' </summary>
    Private Sub ButtonItem15_Click(sender As Object, e As EventArgs) Handles ButtonItem15.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: Estilo " & ButtonItem15.Text)

        ' The saved string repeats the number cast here. Keep both equal when adding or changing a
        ' style.
        StyleManager1.ManagerStyle = CType(5, DevComponents.DotNetBar.eStyle)
        ' Estilo is stored as a string such as "5", not as an integer.
        My.Settings.Estilo = "5"
        ' Save persists the chosen style beyond this session.
        My.Settings.Save()

    End Sub

    Private Sub ButtonItem16_Click(sender As Object, e As EventArgs) Handles ButtonItem16.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: Estilo " & ButtonItem16.Text)

        ' Applies style 4 and stores "4" below.
        StyleManager1.ManagerStyle = CType(4, DevComponents.DotNetBar.eStyle)
        My.Settings.Estilo = "4"
        My.Settings.Save()
    End Sub

    Private Sub ButtonItem17_Click(sender As Object, e As EventArgs) Handles ButtonItem17.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: Estilo " & ButtonItem17.Text)

        ' Applies style 6 and stores "6" below.
        StyleManager1.ManagerStyle = CType(6, DevComponents.DotNetBar.eStyle)
        My.Settings.Estilo = "6"
        My.Settings.Save()
    End Sub

    Private Sub ButtonItem18_Click(sender As Object, e As EventArgs) Handles ButtonItem18.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: Estilo " & ButtonItem18.Text)

        ' Applies style 7 and stores "7" below.
        StyleManager1.ManagerStyle = CType(7, DevComponents.DotNetBar.eStyle)
        My.Settings.Estilo = "7"
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Last of the five style handlers. Like the others, its log entry puts "Estilo " before the
    ''' button text.
    ''' </summary>
    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click
        Escreve_Log(lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Click: Estilo " & ButtonItem1.Text)

        StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
        ' This handler picks the style by enum name but stores "0" in settings.
        My.Settings.Estilo = "0"
        My.Settings.Save()
    End Sub
#End Region

End Class
