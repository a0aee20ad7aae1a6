' Handles the ribbon clicks of the main window. Most buttons open a child form through
' AddChildForm, some switch the visual style, one previews a report and one closes the program.
' Many handlers first pass Escreve_Log a line built from lblUser.Text, the current date and time,
' the window title and the clicked item's text. The document handlers share the fields
' TipoDocumento and ChildDocumentos: each sets the type before opening the form and keeps the form
' that comes back. Most form-opening handlers increment m_ChildFormNumber just before calling
' AddChildForm, though not all of them do.
Partial Public Class Principal
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Estilos do Programa"
    ''' <summary>
    ''' Switches the whole UI to the Office 2007 black style and stores the code "2" in
    ''' My.Settings.Estilo. The call to Save writes the setting to disk so the choice survives a
    ''' restart; without it the value would only last until the program closes.
    ''' </summary>
    Private Sub ButtonItem2_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem2.Click
        ' The log line has the form "user : shortdate - longtime @ window title - Click: Estilo
        ' item text". Date.Now is read twice, once for the date part and once for the time part.
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & "Estilo " & ButtonItem2.Text)
        StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
        My.Settings.Estilo = "2"
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Same pattern as ButtonItem2, but for the Office 2007 silver style, stored as "1". Any code
    ''' that maps Estilo back to a style must keep this pairing.
    ''' </summary>
    Private Sub ButtonItem3_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem3.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & "Estilo " & ButtonItem3.Text)
        StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
        My.Settings.Estilo = "1"
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Same pattern again: the VistaGlass style is stored as "3".
    ''' </summary>
    Private Sub ButtonItem4_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem4.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & "Estilo " & ButtonItem4.Text)
        StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
        My.Settings.Estilo = "3"
        My.Settings.Save()
    End Sub

#End Region

#Region "Menus"
    ''' <summary>
    ''' Opens the sales summary form. The counter is increased before the call, so AddChildForm
    ''' already sees the new value when it runs.
    ''' </summary>
    Private Sub ButtonItem64_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem64.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Resumo_Vendas)(sender, True, Nothing)
    End Sub
    Private Sub ButtonItem48_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem48.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Resumo_Compras)(sender, True, Nothing)
    End Sub
    Private Sub ButtonItem65_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem65.Click
        m_ChildFormNumber += 1
        AddChildForm(Of VendasPorGrupoClientes)(sender, True, Nothing)
    End Sub
    Private Sub ButtonItem50_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem50.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Top10Clientes)(sender, True, Nothing)
    End Sub
    ''' <summary>
    ''' Unlike the handlers around it, this one and ButtonItem8 call AddChildForm without
    ''' incrementing m_ChildFormNumber first.
    ''' </summary>
    Private Sub ButtonItem66_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem66.Click
        AddChildForm(Of RecapitulativoFor)(sender, True, Nothing)
    End Sub
    Private Sub ButtonItem8_Click_1(sender As System.Object, e As System.EventArgs) Handles ButtonItem8.Click
        AddChildForm(Of Recapitulativo)(sender, True, Nothing)
    End Sub
#End Region

#Region "Óptica"
    ''' <summary>
    ''' Loads the Listagem_Artigos.frx report from the folder held in My.Settings.Reports and
    ''' previews it. Every connection saved in the report is redirected to BrirobexConnectionString,
    ''' so the report reads the database this program is configured for and not the one stored in
    ''' the file.
    ''' </summary>
    Private Sub ButtonItem78_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem78.Click
        Dim Graphic_Report As FastReport.Report = New FastReport.Report
        Try
            ' The path is the settings folder, a backslash and the file name. If the setting is
            ' "C:\R", for example, the path becomes "C:\R\Listagem_Artigos.frx".
            Graphic_Report.Load(My.Settings.Reports.ToString & "\" & "Listagem_Artigos" & ".frx")
            Dim i As Integer
            ' The loop runs from 0 to Count - 1. When a report has no connections, Count - 1 is
            ' -1, the loop body never runs, and the report keeps its own data sources.
            For i = 0 To Graphic_Report.Dictionary.Connections.Count - 1 Step 1
                Graphic_Report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            ' A message appears only when idioma is one of the four listed codes. Only "en-EN"
            ' shows English text. Any other value falls into Case Else, so the failure passes
            ' silently apart from the dispose and exit.
            Select Case My.Settings.idioma
                Case "de-DE"
                    Call BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "fr-FR"
                    Call BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "en-EN"
                    Call BrirobexComponents.MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "pt-PT"
                    Call BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case Else
            End Select
            ' The report is disposed here before leaving, because the code after the Try block
            ' never runs on this path.
            Graphic_Report.Dispose()
            Exit Sub
        End Try

        ' This is a FastReport setting that applies to the whole process. Every preview shown
        ' afterwards also gets all preview buttons, not just this report.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        Graphic_Report.Show()
        Graphic_Report.Dispose()
    End Sub
#End Region

#Region "Inventario"
    ''' <summary>
    ''' Opens the stock update form, incrementing the child counter first as the other list forms
    ''' do.
    ''' </summary>
    Private Sub ButtonItem79_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem79.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Actualiza_Stock)(sender, True, Nothing)
    End Sub

    Private Sub ButtonItem80_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem80.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Inventario)(sender, True, Nothing)
    End Sub
#End Region

#Region "Compras"
    Private Sub ButtonItem49_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem49.Click
        m_ChildFormNumber += 1
        AddChildForm(Of ComprasArtigos)(sender, True, Nothing)
    End Sub
#End Region

#Region "Vendas"
    Private Sub ButtonItem67_Click_1(sender As System.Object, e As System.EventArgs) Handles ButtonItem67.Click
        m_ChildFormNumber += 1
        AddChildForm(Of MapaClienteProduto)(sender, True, Nothing)
    End Sub
    Private Sub ButtonItem68_Click_1(sender As System.Object, e As System.EventArgs) Handles ButtonItem68.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Intrastat)(sender, True, Nothing)
    End Sub
#End Region

#Region "Sair"

    ''' <summary>
    ''' Asks for confirmation and then closes the application. The four language branches differ
    ''' only in the prompt text: "en-EN" asks in English and the other three ask in Portuguese. Any
    ''' other idioma value matches Case Else, so no prompt appears and the click does nothing.
    ''' </summary>
    Private Sub ButtonItem45_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem45.Click
        Select Case My.Settings.idioma
            Case "de-DE"
                ' Answering No leaves the sub straight away, before sair is set or anything is
                ' deleted.
                If BrirobexComponents.MessageBox.Show("Deseja sair do programa ?               ", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                ' sair is set before Application.Exit, so it is already True while the open forms
                ' are being closed.
                sair = True
                Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem45.Text)
                ' DeleteUser removes the current user's entry, keyed by the text in lblUser. After
                ' that, Update pushes any pending changes in the ON_USERS table of the dataset.
                ' Both steps happen before Application.Exit, so the removal is done before the
                ' program ends.
                ON_USERSTableAdapter.DeleteUser(lblUser.Text)
                Me.ON_USERSTableAdapter.Update(Me.BrirobexDataSet.ON_USERS)
                Application.Exit()
            Case "fr-FR"
                If BrirobexComponents.MessageBox.Show("Deseja sair do programa ?               ", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                sair = True
                Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem45.Text)
                ON_USERSTableAdapter.DeleteUser(lblUser.Text)
                Me.ON_USERSTableAdapter.Update(Me.BrirobexDataSet.ON_USERS)
                Application.Exit()
            Case "en-EN"
                If BrirobexComponents.MessageBox.Show("Do you wish to exit the application ?               ", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                sair = True
                Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem45.Text)
                ON_USERSTableAdapter.DeleteUser(lblUser.Text)
                Me.ON_USERSTableAdapter.Update(Me.BrirobexDataSet.ON_USERS)
                Application.Exit()
            Case "pt-PT"
                If BrirobexComponents.MessageBox.Show("Deseja sair do programa ?               ", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                sair = True
                Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem45.Text)
                ON_USERSTableAdapter.DeleteUser(lblUser.Text)
                Me.ON_USERSTableAdapter.Update(Me.BrirobexDataSet.ON_USERS)
                Application.Exit()
            Case Else
        End Select
       
    End Sub

#End Region

#Region "MenuPrincipal"
    ''' <summary>
    ''' Disables the ribbon item before opening MenuPrincipal, so a second click cannot open another
    ''' copy. This file never sets Enabled back to True.
    ''' </summary>
    Private Sub ButtonItem41_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem41.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem41.Text)
        ButtonItem41.Enabled = False
        m_ChildFormNumber += 1
        AddChildForm(Of MenuPrincipal)(sender, True, Nothing)
    End Sub
#End Region

#Region "Opções Gerais"
    ''' <summary>
    ''' Each handler in this region opens one lookup or configuration form in the same way:
    ''' increment m_ChildFormNumber, then call AddChildForm with the sender, True and Nothing as the
    ''' third argument.
    ''' </summary>
    Private Sub ButtonX10_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX10.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Paises)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX9_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX9.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Tipos_Moeda)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX8_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX8.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Tipos_IVA)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX7_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX7.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Tipos_Descontos)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX6_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX6.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Cond_Pagamento)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX15_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX15.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Viaturas)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX14_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX14.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Zonas)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX12_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX12.Click
        m_ChildFormNumber += 1
        AddChildForm(Of UMedida)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX11_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX11.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Modos_Calculo)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX1_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX1.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Cores)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX5_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX5.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Vendedores)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX2_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX2.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Departamentos)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX3_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX3.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Armazens)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX4_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX4.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Cavaletes)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX25_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX25.Click
        m_ChildFormNumber += 1
        AddChildForm(Of Obras)(sender, True, Nothing)
    End Sub
    Private Sub ButtonX24_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX24.Click
        m_ChildFormNumber += 1
        AddChildForm(Of InfoEmpresa)(sender, True, Nothing)
    End Sub
#End Region

#Region "Ajuda"
    ''' <summary>
    ''' Despite the region name, these two handlers switch styles like the ones at the top of the
    ''' file: Metro is stored as "9" and VisualStudio2010Blue as "8".
    ''' </summary>
    Private Sub ButtonItem63_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem63.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & "Estilo " & ButtonItem63.Text)

        StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        My.Settings.Estilo = "9"
        My.Settings.Save()
    End Sub
    Private Sub ButtonItem77_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem77.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & "Estilo " & ButtonItem77.Text)
        StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue
        My.Settings.Estilo = "8"
        My.Settings.Save()
    End Sub
#End Region

#Region "Pagamentos Automáticos"
    ''' <summary>
    ''' The three handlers in this region log the click and open their form without incrementing
    ''' m_ChildFormNumber.
    ''' </summary>
    Private Sub ButtonItem51_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem51.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem51.Text)

        AddChildForm(Of AnaliseCliente)(sender, True, Nothing)
    End Sub

    Private Sub ButtonItem44_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem44.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem44.Text)

        AddChildForm(Of Pagamentos_Automaticos_ClientesNew)(sender, True, Nothing)
    End Sub

    Private Sub ButtonItem62_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem62.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem62.Text)

        AddChildForm(Of Pagamentos_Automaticos_FornecedoresNew)(sender, True, Nothing)
    End Sub
#End Region

#Region "Documentos"
    ''' <summary>
    ''' Each handler in this region assigns its own TipoDocumento code before opening Documentos, so
    ''' the shared field already holds that code while AddChildForm runs. ChildDocumentos keeps only
    ''' the form from the most recent call, and each new click replaces it.
    ''' </summary>
    Private Sub ButtonItem35_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem35.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem35.Text)

        TipoDocumento = "8"
        ' Unlike the other handlers, this one passes a third argument instead of Nothing. It joins
        ' the sender's ToString text and its hash code with a colon. The same menu item object
        ' gives the same string every time within a run, while different items usually give
        ' different strings.
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, (sender.ToString & ":" & sender.GetHashCode))
    End Sub

    Private Sub ButtonItem36_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem36.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem36.Text)

        TipoDocumento = "7"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, (sender.ToString & ":" & sender.GetHashCode))
    End Sub

    Private Sub ButtonItem37_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem37.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem37.Text)

        TipoDocumento = "19"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, (sender.ToString & ":" & sender.GetHashCode))
    End Sub

    Private Sub ButtonItem54_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem54.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem54.Text)

        TipoDocumento = "22"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, (sender.ToString & ":" & sender.GetHashCode))
    End Sub

    Private Sub ButtonItem55_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem55.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem55.Text)

        TipoDocumento = "16"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, (sender.ToString & ":" & sender.GetHashCode))
    End Sub

    Private Sub ButtonItem56_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem56.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem56.Text)

        TipoDocumento = "20"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, (sender.ToString & ":" & sender.GetHashCode))
    End Sub

    Private Sub ButtonItem57_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem57.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem57.Text)

        TipoDocumento = "21"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, (sender.ToString & ":" & sender.GetHashCode))
    End Sub

    ''' <summary>
    ''' The log text adds the words "Vendas por " before the item text. The form opens without
    ''' touching the child counter.
    ''' </summary>
    Private Sub ButtonItem84_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem84.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & "Vendas por " & ButtonItem84.Text)
        AddChildForm(Of VendasCategoria)(sender, True, Nothing)
    End Sub

#End Region

#Region "Contribuinte"
    ''' <summary>
    ''' Opens AboutBox1 through the same AddChildForm path as the data forms, with the counter
    ''' incremented first.
    ''' </summary>
    Private Sub ButtonItem87_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem87.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem87.Text)
        m_ChildFormNumber += 1
        AddChildForm(Of AboutBox1)(sender, True, Nothing)
    End Sub

#End Region

#Region "ContaCorrente"
    ''' <summary>
    ''' Uses the same Documentos path as the Documentos region, with TipoDocumento set to "24"
    ''' before the form opens and the result stored in ChildDocumentos.
    ''' </summary>
    Private Sub ButtonItem89_Click_1(sender As System.Object, e As System.EventArgs) Handles ButtonItem89.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem89.Text)
        TipoDocumento = "24"
        ChildDocumentos = AddChildForm(Of Documentos)(sender, True, (sender.ToString & ":" & sender.GetHashCode))
    End Sub
#End Region

#Region "Balancete"
    ''' <summary>
    ''' Logs the click and opens Balancete, without incrementing m_ChildFormNumber.
    ''' </summary>
    Private Sub ButtonItem90_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem90.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem90.Text)
        AddChildForm(Of Balancete)(sender, True, Nothing)
    End Sub
#End Region

    ''' <summary>
    ''' Same as ButtonItem90 but opens Balancete_FOR. It sits outside any region, and it also leaves
    ''' the counter unchanged.
    ''' </summary>
    Private Sub ButtonItem91_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem91.Click
        Call Escreve_Log(lblUser.Text & " : " & Date.Now.ToShortDateString() & " - " & Date.Now.ToLongTimeString & " @ " & Me.Text & " - " & "Click: " & ButtonItem91.Text)
        AddChildForm(Of Balancete_FOR)(sender, True, Nothing)
    End Sub
End Class
