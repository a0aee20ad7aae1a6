' Prints pro-forma and product-label reports through FastReport, saves an edited document line,
' and runs the document unlock and export-block actions of the Documentos form. The print handlers
' share one pattern. They take the document or line codes from the form, build SQL with
' apostrophes doubled by Texto_Sql, and load an .frx file from the reports folder. They then point
' every report connection at the application connection string, assign the data-source queries,
' preview and dispose. The pro-forma handlers also clear the form-level print state first and,
' after the preview, offer to pass the document to Imprime_Ordens. Each database action opens its
' own SqlConnection and reports a failure in a message box instead of rethrowing.
Imports BrirobexComponents

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports NorriTix
Imports System.Math
Imports System.IO
Imports FastReport
Imports TorviDex
Imports System.Drawing.Printing
Imports GarvaNix

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Previews pro-forma B with the logo. It differs from the next handler only in the .frx file
    ''' name and the "CL" code passed to Imprime_Ordens.
    ''' </summary>
    Private Sub ComLogotipoToolStripMenuItem4_Click(sender As Object, e As EventArgs)
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Imprimir Pro-Forma B Com Logotipo " & CodigoTextBox2.Text)

        Dim pForm As String = String.Empty
        Dim NumCopias As Integer

        ' The copy count is read once, from the document type in lblTipoDoc, and reused in the
        ' Imprime_Ordens call at the end.
        NumCopias = GetNCopiasDoc(lblTipoDoc.Text)

        Dim report1 As New FastReport.Report

        pForm = My.Settings.Reports + "\Proforma_B.frx"

        ' These form-level fields are cleared on every pro-forma print, so no value from an
        ' earlier run carries into this one.
        NotPrinted = ""
        CodOrdem = ""
        NoPrint = False
        NoPrint2 = False

        ' blnPrinted only decides the "2ª VIA" marking below. The code comes from the grid row at
        ' Nrow, so Nrow must index an existing row or Rows(Nrow) throws.
        Dim blnPrinted As Boolean = Verifica_Doc_Impresso(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)

        ' Texto_Sql keeps the code inside the quoted literal, e.g. A'1 becomes A''1. No wildcards
        ' are added, but any % or _ in the code still acts as a LIKE wildcard.
        strSQL = "SELECT d.* FROM dbo.DOCUMENTO_CB d WHERE d.Codigo LIKE ('" + Texto_Sql(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString) + "')"

        'Carrega o Report
        Try
            report1.Load(pForm)
            'Connection Strings Dinamicas (Ver Nota no Inicio do Modulo)
            For d As Integer = 0 To report1.Dictionary.Connections.Count - 1
                ' Overwrites each connection saved in the .frx so the report reads from the
                ' database configured for the application.
                report1.Dictionary.Connections(d).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            ' Any exception from Load or the connection loop lands here. Only en-EN gets English
            ' text. The other listed cultures get Portuguese, and an unlisted setting shows
            ' nothing but still exits.
            Select Case My.Settings.idioma
                Case "de-DE"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "fr-FR"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "en-EN"
                    MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "pt-PT"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
            Exit Sub
        End Try

        'Alimenta objectos do report
        If blnPrinted = False Then
            ' Both branches assign the same two queries, and only s2Via differs: a single space on
            ' a first print, "2ª VIA" on a repeat. DOCUMENTO_LN takes strSQL2, which this method
            ' never sets, so it holds whatever the form last stored there.
            CType(report1.GetDataSource("DOCUMENTO_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            CType(report1.GetDataSource("DOCUMENTO_LN"), FastReport.Data.TableDataSource).SelectCommand = strSQL2
            CType(report1.FindObject("s2Via"), FastReport.TextObject).Text = " "
        Else
            CType(report1.GetDataSource("DOCUMENTO_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            CType(report1.GetDataSource("DOCUMENTO_LN"), FastReport.Data.TableDataSource).SelectCommand = strSQL2
            CType(report1.FindObject("s2Via"), FastReport.TextObject).Text = "2ª VIA"
        End If

        ' PreviewSettings is global FastReport configuration. This set, which has no Print button,
        ' stays in force for later previews until another handler replaces it, as the label
        ' handler does.
        FastReport.Utils.Config.PreviewSettings.Buttons = (FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or FastReport.PreviewButtons.Navigator Or FastReport.PreviewButtons.Close)

        'Preview do Report
        report1.Show()
        ' The report is disposed once the preview returns, so the later print step cannot reuse
        ' it.
        report1.Dispose()

        ' Printing goes through Imprime_Ordens with the copy count read at the start, because the
        ' preview offers no Print button.
        If MessageBox.Show("Deseja imprimir os documentos?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Imprime_Ordens(TpDoc, "CL", NumCopias, lblTipoDoc.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the logo version, but with Proforma_B_SL.frx and the "SL" code passed to
    ''' Imprime_Ordens.
    ''' </summary>
    Private Sub SemLogotipoToolStripMenuItem4_Click(sender As Object, e As EventArgs)
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Imprimir Pro-Forma B Sem Logotipo " & CodigoTextBox2.Text)

        Dim pForm As String = String.Empty
        Dim NumCopias As Integer

        NumCopias = GetNCopiasDoc(lblTipoDoc.Text)

        Dim report1 As New FastReport.Report

        pForm = My.Settings.Reports + "\Proforma_B_SL.frx"

        NotPrinted = ""
        CodOrdem = ""
        NoPrint = False
        NoPrint2 = False

        Dim blnPrinted As Boolean = Verifica_Doc_Impresso(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString)

        strSQL = "SELECT d.* FROM dbo.DOCUMENTO_CB d WHERE d.Codigo LIKE ('" + Texto_Sql(DOCUMENTO_CBDataGridView.Rows(Nrow).Cells("CodDoc").Value.ToString) + "')"

        'Carrega o Report
        Try
            report1.Load(pForm)
            'Connection Strings Dinamicas (Ver Nota no Inicio do Modulo)
            For d As Integer = 0 To report1.Dictionary.Connections.Count - 1
                report1.Dictionary.Connections(d).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            Select Case My.Settings.idioma
                Case "de-DE"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "fr-FR"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "en-EN"
                    MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "pt-PT"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
            Exit Sub
        End Try

        'Alimenta objectos do report
        If blnPrinted = False Then
            CType(report1.GetDataSource("DOCUMENTO_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            CType(report1.GetDataSource("DOCUMENTO_LN"), FastReport.Data.TableDataSource).SelectCommand = strSQL2
            CType(report1.FindObject("s2Via"), FastReport.TextObject).Text = " "
        Else
            CType(report1.GetDataSource("DOCUMENTO_CB"), FastReport.Data.TableDataSource).SelectCommand = strSQL
            CType(report1.GetDataSource("DOCUMENTO_LN"), FastReport.Data.TableDataSource).SelectCommand = strSQL2
            CType(report1.FindObject("s2Via"), FastReport.TextObject).Text = "2ª VIA"
        End If

        FastReport.Utils.Config.PreviewSettings.Buttons = (FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or FastReport.PreviewButtons.Navigator Or FastReport.PreviewButtons.Close)

        'Preview do Report
        report1.Show()
        report1.Dispose()
        If MessageBox.Show("Deseja imprimir os documentos?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Imprime_Ordens(TpDoc, "SL", NumCopias, lblTipoDoc.Text)
        End If
    End Sub
    ''' <summary>
    ''' Doubles every apostrophe so the value can sit in a single-quoted SQL literal, e.g. O'Neil
    ''' gives O''Neil. Nothing becomes an empty string, so callers can concatenate the result
    ''' without a null check.
    ''' </summary>
    Private Shared Function Texto_Sql(valor As String) As String
        If valor Is Nothing Then Return String.Empty
        Return valor.Replace("'", "''")
    End Function
    ''' <summary>
    ''' While the box is checked the user cannot pick from MdCalcComboBox; unchecking it allows the
    ''' choice again.
    ''' </summary>
    Private Sub ChMdCalcCheckBox_Click(sender As Object, e As EventArgs) Handles ChMdCalcCheckBox.Click
        If ChMdCalcCheckBox.Checked = True Then
            MdCalcComboBox.Enabled = False
        Else
            MdCalcComboBox.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Finishes line entry in a fixed order: validate the product, compute weight, set the base
    ''' price, compute the price, save the line, and recompute document totals. Only then does it
    ''' store the totals and enable the save buttons. An invalid code stops everything before any of
    ''' those steps.
    ''' </summary>
    Private Sub Termina_Grava_Linha()

        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Grava linha - " & CodigoTextBox2.Text)

        'Resolução de bug no campo referência
        ReferenciaTextBox.Text = ReferenciaTextBox.Text.Replace("'", "")
        ' Notes get the same apostrophe stripping as the reference field, before anything is
        ' saved.
        NotasTextBox.Text = NotasTextBox.Text.Replace("'", "")

        Dim CodProd As String
        CodProd = Vd1.SelectedValue

        ' The product code is the SelectedValue of Vd1, so no selection means no valid code.
        If Verifica_Codigo_Valido(CodProd) = True Then

            Calcula_Peso()

            ' With a manual price the typed Preco_M2 text is passed as the base; otherwise the
            ' base is looked up.
            If PrecoManualCheckBox.Checked = False Then
                Verifica_Preco_Base()
            Else
                Verifica_Preco_Base_PManual(Preco_M2TextBox.Text)
            End If


            ' Runs after exactly one of the two base-price routines, so GravaLinha always saves a
            ' price computed from the current base.
            CalcularPreco()


            GravaLinha()

            ' Totals are recomputed after GravaLinha, so they include the line just saved.
            Calcula_Totais_Documento(Codigo_AutoTextBox.Text, Cod_ClienteTextBox.Text)

            ' After a successful save the line tree is usable again and the manual price field is
            ' locked until it is next unlocked.
            AdvTree1.Enabled = True
            Preco_M2TextBox.ReadOnly = True

        Else
            Select Case My.Settings.idioma
                Case "de-DE"
                    MessageBox.Show("Código de produto inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Case "fr-FR"
                    MessageBox.Show("Código de produto inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Case "en-EN"
                    MessageBox.Show("Invalid product code!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Case "pt-PT"
                    MessageBox.Show("Código de produto inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
            End Select
            ' Each listed culture already exits inside its case. This line covers any other
            ' setting, so Grava_Totais never runs for an invalid code.
            Exit Sub

        End If

        ' Reached only for a valid product, after the line and document totals have been
        ' recalculated.
        Grava_Totais()
        DOCUMENTO_CBBindingNavigatorSaveItem.Enabled = True
        ToolStripButton3.Enabled = True


    End Sub

    ''' <summary>
    ''' Asks for a security code in Desbloqueia. Cancel exits at once, and only a code accepted by
    ''' Verifica_Sec_Code leads to the log entry and the 2ª via reset.
    ''' </summary>
    Private Sub Remover2ªViaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Remover2ªViaToolStripMenuItem.Click
        Dim SecCode As String = String.Empty
        Dim Desb As New Desbloqueia
        If Desb.ShowDialog = Windows.Forms.DialogResult.OK Then
            SecCode = Desb.TextBox1.Text
        Else
            SecCode = String.Empty
            Exit Sub
        End If
        Desb.Dispose()
        If Verifica_Sec_Code(SecCode) = True Then


            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Remover 2ª Via de Documento " & CodigoTextBox2.Text)

            Desbloqueia_2_Via(CodigoTextBox2.Text)
        End If
    End Sub
    ''' <summary>
    ''' Sets OPRINTED to '0' for the given document code through a parameterised UPDATE. The return
    ''' value is always 0 whatever happens; failures only show a message.
    ''' </summary>
    Private Function Desbloqueia_2_Via(CodDoc As String)
        Dim Res As String = String.Empty

        Dim Conn As SqlConnection = Nothing
        Dim strCon As String = My.Settings.BrirobexConnectionString

        Try
            Conn = New SqlConnection(strCon)
            Dim Comm As New SqlCommand
            Comm.CommandType = CommandType.Text
            Comm.CommandText = "UPDATE DOCUMENTO_CB SET OPRINTED = '0' WHERE CODIGO = @CodDoc"
            Comm.Parameters.AddWithValue("@CodDoc", CodDoc)
            Comm.Connection = Conn
            Conn.Open()
            Res = Comm.ExecuteNonQuery
        Catch ex As Exception
            MessageBox.Show("Erro ao desbloquear 2ª via de impressão!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Conn.Close()
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Marks the document header and all its lines as blocked for export by setting sixteen EXPORT_
    ''' flags to '1'. Always returns 0; failures only show a message.
    ''' </summary>
    Private Function Bloqueia_Exportar(CodDoc As String)
        Dim Res As String = String.Empty

        Dim Conn As SqlConnection = Nothing
        Dim strCon As String = My.Settings.BrirobexConnectionString

        Try
            Conn = New SqlConnection(strCon)
            Dim Comm As New SqlCommand

            Comm.CommandType = CommandType.Text
            Comm.CommandText = "UPDATE DOCUMENTO_CB SET EXPORT_GRM = '1', EXPORT_FT = '1', EXPORT_GT = '1', EXPORT_GTO = '1', EXPORT_OP = '1', EXPORT_OPNC = '1', EXPORT_OPM = '1', EXPORT_ORC = '1', EXPORT_OPMT = '1', EXPORT_NTD = '1', EXPORT_NTC = '1', EXPORT_VND = '1', EXPORT_DEV = '1', EXPORT_EMP = '1', EXPORT_ENC = '1', EXPORT_NC = '1' WHERE CODIGO = @CodDoc"
            Comm.Parameters.AddWithValue("@CodDoc", CodDoc)
            Comm.Connection = Conn
            Conn.Open()
            Res = Comm.ExecuteNonQuery

            ' The same SqlCommand is reused, so the @CodDoc parameter added above is still bound.
            ' Lines are matched through the header's CODIGO_AUTO rather than the document code
            ' itself.
            Comm.CommandType = CommandType.Text
            Comm.CommandText = "UPDATE DOCUMENTO_LN SET EXPORT_GRM = '1', EXPORT_FT = '1', EXPORT_GT = '1', EXPORT_GTO = '1', EXPORT_OP = '1', EXPORT_OPNC = '1', EXPORT_OPM = '1', EXPORT_ORC = '1', EXPORT_OPMT = '1', EXPORT_NTD = '1', EXPORT_NTC = '1', EXPORT_VND = '1', EXPORT_DEV = '1', EXPORT_EMP = '1', EXPORT_ENC = '1', EXPORT_NC = '1' WHERE CODIGO = (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc)"
            Comm.Connection = Conn
            Res = Comm.ExecuteNonQuery
        Catch ex As Exception
            MessageBox.Show("Erro ao bloquear documento para exportação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Conn.Close()
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Reads AGRAVAACUM from CONFIGURACOES. ExecuteScalar returns the first column of the first
    ''' row. No rows give Nothing, which converts to False, and any error shows a message and also
    ''' returns False.
    ''' </summary>
    Private Function Verifica_Agrava_Acum()
        Dim RES As Boolean = False

        Dim Conn As SqlConnection = Nothing
        Dim strCon As String = My.Settings.BrirobexConnectionString

        Try
            Conn = New SqlConnection(strCon)
            Dim Comm As New SqlCommand
            Comm.CommandType = CommandType.Text
            Comm.CommandText = "SELECT AGRAVAACUM FROM CONFIGURACOES"
            Comm.Connection = Conn
            Conn.Open()
            RES = Comm.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show("Erro ao verificar agravamentos acumulados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Conn.Close()
        End Try
        Return RES
    End Function

    ''' <summary>
    ''' Uses the same security-code flow as removing the 2ª via, with the dialog titled first. All
    ''' four cultures set the same title, and any other setting keeps the dialog's own title.
    ''' </summary>
    Private Sub BloquearExportaçõesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BloquearExportaçõesToolStripMenuItem.Click
        Dim SecCode As String = String.Empty
        Dim Desb As New Desbloqueia
        Select Case My.Settings.idioma
            Case "de-DE"
                Desb.Text = "Bloquear exportações"
            Case "fr-FR"
                Desb.Text = "Bloquear exportações"
            Case "en-EN"
                Desb.Text = "Bloquear exportações"
            Case "pt-PT"
                Desb.Text = "Bloquear exportações"
        End Select
        If Desb.ShowDialog = Windows.Forms.DialogResult.OK Then
            SecCode = Desb.TextBox1.Text
        Else
            SecCode = String.Empty
            Exit Sub
        End If
        Desb.Dispose()
        If Verifica_Sec_Code(SecCode) = True Then


            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Bloquear Exportações de Documento " & CodigoTextBox2.Text)

            Bloqueia_Exportar(CodigoTextBox2.Text)
        End If
    End Sub

    ''' <summary>
    ''' The only check is an OK result from the Delete_Pass dialog. It sets EXPORTCONT to 0 for the
    ''' current document, then clicks ToolStripButton2.
    ''' </summary>
    Private Sub DesbloquaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesbloquaToolStripMenuItem.Click
        Dim DPass As New Delete_Pass
        If DPass.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim Conn As SqlConnection = Nothing
            Dim strCon As String = My.Settings.BrirobexConnectionString
            Dim Res As String = String.Empty
            Try
                Conn = New SqlConnection(strCon)
                Dim Comm As New SqlCommand
                Comm.CommandType = CommandType.Text
                Comm.CommandText = "UPDATE DOCUMENTO_CB SET EXPORTCONT = 0 WHERE CODIGO = @CodDoc"
                Comm.Parameters.AddWithValue("@CodDoc", CodigoTextBox2.Text)
                Comm.Connection = Conn
                Conn.Open()
                Res = Comm.ExecuteScalar
            Catch ex As Exception
                MessageBox.Show("Erro ao desbloquear documento na contabilidade!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Conn.Close()
                MessageBox.Show("Documento desbloqueado na contabilidade", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ToolStripButton2.PerformClick()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each key is tested on its own, so only F1, F5 and F6 trigger buttons and every other key
    ''' passes through.
    ''' </summary>
    Private Sub TabControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles TabControl1.KeyDown

        'Abertura Zoom
        If e.KeyCode = Keys.F1 Then
            ToolStripButton9.PerformClick()
        End If
        'Inserir Documento
        If e.KeyCode = Keys.F5 Then
            ToolStripButton4.PerformClick()
        End If
        'Inserir Linha
        If e.KeyCode = Keys.F6 Then
            ToolStripButton5.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Handles both label menu items. It records a label quantity for each selected tree line and
    ''' collects those lines' codes into a quoted list, then previews Etiqueta_Produtos.frx.
    ''' Reset_Quant_Etiquetas runs on every exit after at least one line was recorded.
    ''' </summary>
    Private Sub EtiquetaPequenaBToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EtiquetaPequenaBToolStripMenuItem.Click, EtiquetaPorArtigoToolStripMenuItem.Click
        Dim Verifica As Boolean = False, CodOrdem As String = String.Empty
        Dim x As Integer
        Dim Report As New Report
        Dim sCodProds As String = String.Empty
        Verifica = False
        x = 0

        For I As Integer = 0 To AdvTree1.Nodes.Count - 1
            If AdvTree1.Nodes(I).IsSelected = True Then
                ' Cells(8) and the quantity in Cells(2) go to Quant_Etiquetas. Cells(2) must hold
                ' integer text or CInt throws before any label is printed.
                Quant_Etiquetas(AdvTree1.Nodes(I).Cells(8).Text, CInt(AdvTree1.Nodes(I).Cells(2).Text))
                x += 1
            End If
        Next
        ' With no line selected there is no label to print.
        If x = 0 Then Exit Sub

        ' Commas are added after every node but the last, selected or not, once x > 1. With three
        ' nodes and the first and third selected, this gives 'A',,'C'. With one selection no comma
        ' is ever added.
        For I As Integer = 0 To AdvTree1.Nodes.Count - 1
            If AdvTree1.Nodes(I).IsSelected = True Then
                sCodProds += "'" + Texto_Sql(AdvTree1.Nodes(I).Cells(7).Text) + "'"
            End If
            If I <> AdvTree1.Nodes.Count - 1 And x > 1 Then
                sCodProds += ","
            End If
        Next



        If Trim(sCodProds).ToString <> "" Then
            ' Trims up to two trailing commas and one leading comma; the loops below remove any
            ' that remain.
            If sCodProds.Substring(sCodProds.Length - 1, 1) = "," Then sCodProds = sCodProds.Remove(sCodProds.Length - 1, 1)
            If sCodProds.Substring(sCodProds.Length - 1, 1) = "," Then sCodProds = sCodProds.Remove(sCodProds.Length - 1, 1)
            If sCodProds.Substring(0, 1) = "," Then sCodProds = sCodProds.Remove(0, 1)

            ' Strips trailing commas until the last character is not a comma or only one character
            ' is left, e.g. 'A','B',, becomes 'A','B'.
            Do Until Verifica = True
                If sCodProds.Length - 1 > 0 Then
                    If sCodProds.Substring(sCodProds.Length - 1, 1) = "," Then
                        sCodProds = sCodProds.Remove(sCodProds.Length - 1, 1)
                    Else
                        Verifica = True
                        Exit Do
                    End If
                Else
                    Verifica = True
                End If
            Loop

            Verifica = False

            ' Does the same from the front, covering lists whose first selected node was not the
            ' first node.
            Do Until Verifica = True
                If sCodProds.Length - 1 > 0 Then
                    If sCodProds.Substring(0, 1) = "," Then
                        sCodProds = sCodProds.Remove(0, 1)
                    Else
                        Verifica = True
                        Exit Do
                    End If
                Else
                    Verifica = True
                End If
            Loop

            ' Collapses runs left by unselected nodes, e.g. 'A',,'C' becomes 'A','C'.
            Do While sCodProds.Contains(",,")
                sCodProds = sCodProds.Replace(",,", ",")
            Loop
        End If


        ' Several codes need IN over the list. A single code is one quoted literal, so LIKE
        ' compares against it directly.
        If x > 1 Then
            strSQL = "SELECT DISTINCT dbo.PRODUTOS.Quant_Etiq_Print, dbo.DOCUMENTO_LN.Descricao, dbo.PRODUTOS.Categoria, dbo.PRODUTOS.SubCategoria, dbo.PRODUTOS.CBarras FROM dbo.DOCUMENTO_LN INNER JOIN dbo.PRODUTOS ON dbo.DOCUMENTO_LN.Cod_Prod = dbo.PRODUTOS.Codigo WHERE dbo.DOCUMENTO_LN.CODIGO_AUTO IN (" + sCodProds + ")"
        Else
            strSQL = "SELECT DISTINCT dbo.PRODUTOS.Quant_Etiq_Print, dbo.DOCUMENTO_LN.Descricao, dbo.PRODUTOS.Categoria, dbo.PRODUTOS.SubCategoria, dbo.PRODUTOS.CBarras FROM dbo.DOCUMENTO_LN INNER JOIN dbo.PRODUTOS ON dbo.DOCUMENTO_LN.Cod_Prod = dbo.PRODUTOS.Codigo WHERE dbo.DOCUMENTO_LN.CODIGO_AUTO LIKE (" + sCodProds + ")"
        End If

        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Imprimir Etiqueta de Linha Por Artigo " & CodigoTextBox2.Text)

        'Carrega o Report
        Try
            ' Same load-and-rewire step as the pro-forma handlers, with one fixed label layout.
            Report.Load(My.Settings.Reports + "\Etiqueta_Produtos.frx")
            'Connection Strings Dinamicas (Ver Nota no Inicio do Modulo)
            For d As Integer = 0 To Report.Dictionary.Connections.Count - 1
                Report.Dictionary.Connections(d).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            Select Case My.Settings.idioma
                Case "de-DE"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "fr-FR"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "en-EN"
                    MessageBox.Show("Report file not found!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "pt-PT"
                    MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
            ' Clears the recorded label quantities before leaving, so a failed load leaves none
            ' behind.
            Reset_Quant_Etiquetas()
            Exit Sub
        End Try

        'Alimenta objectos do report
        CType(Report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = strSQL

        ' Unlike the pro-forma handlers, labels are printed straight from the preview, so this
        ' full button set includes Print and Design. It also stays global for later previews.
        FastReport.Utils.Config.PreviewSettings.Buttons = (FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Open Or FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Email Or FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or FastReport.PreviewButtons.Outline Or FastReport.PreviewButtons.PageSetup Or FastReport.PreviewButtons.Edit Or FastReport.PreviewButtons.Watermark Or FastReport.PreviewButtons.Navigator Or FastReport.PreviewButtons.Close Or FastReport.PreviewButtons.Design)

        'Preview do Report
        Report.Show()
        Report.Dispose()

        ' Clears the label quantities once the preview returns, so the next run starts from none.
        Reset_Quant_Etiquetas()
    End Sub
End Class
