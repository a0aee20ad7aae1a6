' Lets the user pick a debtors-control mode (by date, customer, salesman or litigation) and
' previews a FastReport report for it. The mode is read from the caption in GbConsulta, in
' Portuguese or English, and every handler branches on that text. Changing the mode, and typing in
' ToolStripTextBox1, reload a picker grid of customers or salesmen from SQL Server. Each reload
' also stores the SQL text in Select_Por_Cliente_Dentro_Prazo. Printing first clicks BtnOk, then
' loads a report file and sets the report's SelectCommand from the Select_Por_Data_Dentro_Prazo2,
' Select_Por_Cliente_Dentro_Prazo2 or Select_Contencioso fields.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Brirobex.Funcoes_Partilhadas
Imports DevComponents.Schedule.Model
Imports Microsoft.Reporting.WinForms
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports System.Data.SqlClient
Imports FastReport


Partial Public Class Controlo_Deb_ClientesNEW
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' Writes a log line through Escreve_Log and then refreshes the Principal form. The line has
    ''' the form "user : short date - long time @ form caption - FECHAR".
    ''' </summary>
    Private Sub Controlo_Deb_ClientesNEW_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' Selecting the first mode lets GbConsulta_SelectedIndexChanged lay out the form and fill the
    ''' picker for that mode, provided the assignment actually changes the index.
    ''' </summary>
    Private Sub Controlo_Deb_ClientesNEW_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Principal.Refresh()

        GbConsulta.SelectedIndex = 0
        ChkNewQuery.Checked = False
    End Sub

    ''' <summary>
    ''' Rebuilds the picker grid for the chosen mode. The checks run in order, and the litigation
    ''' check at the end sets the final visibility and width of the picker for every mode but date.
    ''' </summary>
    Private Sub GbConsulta_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles GbConsulta.SelectedIndexChanged

        ' The connection is only created here, not opened; SqlDataAdapter.Fill opens a closed
        ' connection itself and closes it again afterwards.
        Dim myConnectString As String = My.Settings.BrirobexConnectionString
        Dim mySQLConnection As SqlConnection = New SqlConnection(myConnectString)


        ' The date mode needs no picker, so the form shrinks to 738 pixels wide. The other modes
        ' show GroupBox2 at 1024 pixels.
        If GbConsulta.Text = "Por Data" Or GbConsulta.Text = "By Date" Then
            chkContencioso.Enabled = True
            GroupBox2.Visible = False
            Me.Width = 738
        Else
            GroupBox2.Visible = True
            Me.Width = 1024

        End If


        ' The caption follows My.Settings.idioma. Only en-EN gets English text; de-DE, fr-FR and
        ' pt-PT all get the Portuguese text. Any other value leaves the caption as it was.
        If GbConsulta.Text = "Por Cliente" Or GbConsulta.Text = "By Customer" Then
            chkContencioso.Enabled = True
            Dim idioma As String
            idioma = My.Settings.idioma

            Select Case idioma
                Case "de-DE"
                    GroupBox2.Text = "Clientes"
                Case "fr-FR"
                    GroupBox2.Text = "Clientes"
                Case "en-EN"
                    GroupBox2.Text = "Customers"
                Case "pt-PT"
                    GroupBox2.Text = "Clientes"
            End Select


            Dim Clientes As New DataSet
            ' The columns are aliased Codigo and Nome_Cliente, and the salesman query uses the
            ' same aliases. Because of this, the same layout code (column 0 at 80 pixels, column 1
            ' filling the rest) fits both modes.
            Dim Clientes_adapter As New SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES", mySQLConnection)

            ' Keeps a text copy of the query now shown in the picker, so other code in the class
            ' can reuse the same selection.
            Select_Por_Cliente_Dentro_Prazo = "SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES"

            Clientes_adapter.Fill(Clientes, "CLIENTES")

            ' Each load uses a new DataSet, so binding replaces the previous rows rather than
            ' adding to them.
            Me.FiltroDataGridView.DataSource = Clientes.Tables("CLIENTES")
            Me.FiltroDataGridView.Columns(0).Width = 80
            FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If

        If GbConsulta.Text = "Por Vendedor" Or GbConsulta.Text = "By Salesman" Then
            chkContencioso.Enabled = True
            Dim idioma As String
            idioma = My.Settings.idioma

            Select Case idioma
                Case "de-DE"
                    GroupBox2.Text = "Vendedores"
                Case "fr-FR"
                    GroupBox2.Text = "Vendedores"
                Case "en-EN"
                    GroupBox2.Text = "Sellers"
                Case "pt-PT"
                    GroupBox2.Text = "Vendedores"
            End Select


            Dim Clientes As New DataSet
            ' VENDEDOR = 1 limits the list to employees flagged as salesmen, and CODCONTABILISTICO
            ' is shown as the code.
            Dim Clientes_adapter As New SqlDataAdapter("SELECT CODCONTABILISTICO as Codigo, NOME AS Nome_Cliente FROM FUNCIONARIOS WHERE VENDEDOR = 1", mySQLConnection)

            ' The stored text writes the alias as "NOME Nome_Cliente" without AS. SQL Server reads
            ' this the same as the adapter's query.
            Select_Por_Cliente_Dentro_Prazo = "SELECT CODCONTABILISTICO as Codigo, NOME Nome_Cliente FROM FUNCIONARIOS WHERE VENDEDOR = 1"


            Clientes_adapter.Fill(Clientes, "FUNCIONARIOS")

            Me.FiltroDataGridView.DataSource = Clientes.Tables("FUNCIONARIOS")
            Me.FiltroDataGridView.Columns(0).Width = 80
            FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If


        ' Litigation is the only mode that disables chkContencioso; the date, customer and
        ' salesman branches above each enable it. A caption that matches none of the modes leaves
        ' the checkbox as it was.
        If GbConsulta.Text = "Em Contencioso" Or GbConsulta.Text = "On Litigious" Then
            chkContencioso.Enabled = False
            GroupBox2.Visible = False
            Me.Width = 738
        ElseIf Not (GbConsulta.Text = "Por Data" Or GbConsulta.Text = "By Date") Then
            GroupBox2.Visible = True
            Me.Width = 1024

        End If


    End Sub

    ''' <summary>
    ''' Runs a new database query on every keystroke. The checked menu item picks the column to
    ''' match: name if NomeToolStripMenuItem is checked, otherwise the code. The text is wrapped in
    ''' wildcards, so typing "ana" becomes the pattern "%ana%" and matches it anywhere in the value.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        Dim myConnectString As String = My.Settings.BrirobexConnectionString
        Dim mySQLConnection As SqlConnection = New SqlConnection(myConnectString)


        ' If neither menu item is checked, the Else branch runs and the filter goes by code.
        If NomeToolStripMenuItem.Checked = True Then

            If GbConsulta.Text = "Por Cliente" Or GbConsulta.Text = "By Customer" Then

                Dim Clientes As New DataSet
                Dim Clientes_adapter As New SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome_Cliente  FROM CLIENTES where Nome_Cliente like @Filtro ", mySQLConnection)
                ' The typed text is sent as a parameter, so quotes cannot change the SQL. A % or _
                ' typed by the user still works as a LIKE wildcard inside the pattern.
                Clientes_adapter.SelectCommand.Parameters.AddWithValue("@Filtro", "%" & ToolStripTextBox1.Text & "%")

                ' The stored copy is built by concatenation, so single quotes are doubled to keep
                ' the literal valid. For example, O'Neil becomes '%O''Neil%'.
                Select_Por_Cliente_Dentro_Prazo = "SELECT Codigo_Manual as Codigo, Nome_Cliente  FROM CLIENTES where Nome_Cliente like '%" & ToolStripTextBox1.Text.Replace("'", "''") & "%' "

                Clientes_adapter.Fill(Clientes, "CLIENTES")

                Me.FiltroDataGridView.DataSource = Clientes.Tables("CLIENTES")
                Me.FiltroDataGridView.Columns(0).Width = 80
                FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            End If

            If GbConsulta.Text = "Por Vendedor" Or GbConsulta.Text = "By Salesman" Then

                Dim Clientes As New DataSet
                Dim Clientes_adapter As New SqlDataAdapter("SELECT CODCONTABILISTICO as Codigo, NOME AS Nome_Cliente FROM FUNCIONARIOS WHERE VENDEDOR = 1 and Nome like @Filtro ", mySQLConnection)
                Clientes_adapter.SelectCommand.Parameters.AddWithValue("@Filtro", "%" & ToolStripTextBox1.Text & "%")

                Select_Por_Cliente_Dentro_Prazo = "SELECT CODCONTABILISTICO as Codigo, NOME AS Nome_Cliente FROM FUNCIONARIOS WHERE VENDEDOR = 1 and Nome like '%" & ToolStripTextBox1.Text.Replace("'", "''") & "%' "

                Clientes_adapter.Fill(Clientes, "FUNCIONARIOS")

                Me.FiltroDataGridView.DataSource = Clientes.Tables("FUNCIONARIOS")
                Me.FiltroDataGridView.Columns(0).Width = 80
                FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            End If


        Else

            ' Same customer query as above, but matching Codigo_Manual instead of the name.
            If GbConsulta.Text = "Por Cliente" Or GbConsulta.Text = "By Customer" Then

                Dim Clientes As New DataSet
                Dim Clientes_adapter As New SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES where Codigo_Manual like @Filtro ", mySQLConnection)
                Clientes_adapter.SelectCommand.Parameters.AddWithValue("@Filtro", "%" & ToolStripTextBox1.Text & "%")

                Select_Por_Cliente_Dentro_Prazo = "SELECT Codigo_Manual as Codigo, Nome_Cliente FROM CLIENTES where Codigo_Manual like '%" & ToolStripTextBox1.Text.Replace("'", "''") & "%' "

                Clientes_adapter.Fill(Clientes, "CLIENTES")

                Me.FiltroDataGridView.DataSource = Clientes.Tables("CLIENTES")
                Me.FiltroDataGridView.Columns(0).Width = 80
                FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            End If

            ' Same salesman query as above, but matching CODCONTABILISTICO instead of NOME.
            If GbConsulta.Text = "Por Vendedor" Or GbConsulta.Text = "By Salesman" Then

                Dim Clientes As New DataSet
                Dim Clientes_adapter As New SqlDataAdapter("SELECT CODCONTABILISTICO as Codigo, NOME AS Nome_Cliente FROM FUNCIONARIOS WHERE VENDEDOR = 1 and CODCONTABILISTICO like @Filtro ", mySQLConnection)
                Clientes_adapter.SelectCommand.Parameters.AddWithValue("@Filtro", "%" & ToolStripTextBox1.Text & "%")

                Select_Por_Cliente_Dentro_Prazo = "SELECT CODCONTABILISTICO as Codigo, NOME AS Nome_Cliente FROM FUNCIONARIOS WHERE VENDEDOR = 1 and CODCONTABILISTICO like '%" & ToolStripTextBox1.Text.Replace("'", "''") & "%' "

                Clientes_adapter.Fill(Clientes, "FUNCIONARIOS")

                Me.FiltroDataGridView.DataSource = Clientes.Tables("FUNCIONARIOS")
                Me.FiltroDataGridView.Columns(0).Width = 80
                FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            End If


        End If

        ' Runs after the filter branch above, so with empty text the grid is loaded twice. This
        ' second, unfiltered load wins. Unlike LIKE '%%', it also returns rows whose matched
        ' column is NULL.
        If ToolStripTextBox1.Text = "" Then

            If GbConsulta.Text = "Por Cliente" Or GbConsulta.Text = "By Customer" Then


                Dim Clientes As New DataSet
                ' In this empty-text reload the name column is aliased Nome instead of
                ' Nome_Cliente, so the grid header and the stored text differ from the other
                ' customer loads.
                Dim Clientes_adapter As New SqlDataAdapter("SELECT Codigo_Manual as Codigo, Nome_Cliente as Nome FROM CLIENTES", mySQLConnection)
                Select_Por_Cliente_Dentro_Prazo = "SELECT Codigo_Manual as Codigo, Nome_Cliente as Nome FROM CLIENTES"
                Clientes_adapter.Fill(Clientes, "CLIENTES")

                Me.FiltroDataGridView.DataSource = Clientes.Tables("CLIENTES")
                Me.FiltroDataGridView.Columns(0).Width = 80
                FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            End If

            If GbConsulta.Text = "Por Vendedor" Or GbConsulta.Text = "By Salesman" Then
                Dim Clientes As New DataSet
                Dim Clientes_adapter As New SqlDataAdapter("SELECT CODCONTABILISTICO as Codigo, NOME AS Nome_Cliente FROM FUNCIONARIOS WHERE VENDEDOR = 1", mySQLConnection)

                Select_Por_Cliente_Dentro_Prazo = "SELECT CODCONTABILISTICO as Codigo, NOME AS Nome_Cliente FROM FUNCIONARIOS WHERE VENDEDOR = 1"


                Clientes_adapter.Fill(Clientes, "FUNCIONARIOS")

                Me.FiltroDataGridView.DataSource = Clientes.Tables("FUNCIONARIOS")
                Me.FiltroDataGridView.Columns(0).Width = 80
                FiltroDataGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If 'vendedor

        End If


    End Sub

    ''' <summary>
    ''' This item and NomeToolStripMenuItem act as a radio pair. The choice only takes effect on the
    ''' next change to ToolStripTextBox1; clicking does not re-run the filter.
    ''' </summary>
    Private Sub CódigoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CódigoToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = True
        NomeToolStripMenuItem.Checked = False
    End Sub

    Private Sub NomeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NomeToolStripMenuItem.Click
        CódigoToolStripMenuItem.Checked = False
        NomeToolStripMenuItem.Checked = True
    End Sub

    ''' <summary>
    ''' Builds and previews the report. First it runs BtnOk's click handler. It then asks whether
    ''' the detailed map is wanted: Yes loads Controlo_Debitos_Clientes.frx, and any other answer
    ''' loads Controlo_Debitos_Clientes_SP.frx, both from the My.Settings.Reports folder. Every
    ''' connection defined in the report is pointed at the application's connection string. Last,
    ''' ADOQuery1's query and the two header texts are set for the current mode.
    ''' </summary>
    Private Sub Print_Normal_Sem_Logotipo()
        Dim i As Integer
        Dim a As Integer


        ' PerformClick runs BtnOk's Click handler before anything else here. Whatever that handler
        ' prepares is therefore in place before the report's SelectCommand is taken from the
        ' fields below.
        Me.BtnOk.PerformClick()

        Dim Resposta As Integer
        Resposta = BrirobexComponents.MessageBox.Show("Deseja imprimir o mapa detalhado?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Resposta = vbYes Then

            Try

                ' The path is the Reports setting, a backslash and the file name.
                report.Load(My.Settings.Reports & "\" & "Controlo_Debitos_Clientes.frx")
                For i = 0 To report.Dictionary.Connections.Count - 1
                    report.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
                Next i
            Catch
                BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try

        Else
            Try
                report.Load(My.Settings.Reports & "\" & "Controlo_Debitos_Clientes_SP.frx")
                For a = 0 To report.Dictionary.Connections.Count - 1
                    report.Dictionary.Connections(a).ConnectionString = My.Settings.BrirobexConnectionString
                Next a
            Catch
                BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try

        End If


        ' A caption outside these four pairs leaves ADOQuery1 with the query stored in the report
        ' file and the header texts as designed.
        Select Case Me.GbConsulta.Text

            Case "Por Data", "By Date"

                ' Only the date mode uses Select_Por_Data_Dentro_Prazo2; the customer and salesman
                ' modes both use Select_Por_Cliente_Dentro_Prazo2.
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Data_Dentro_Prazo2

                Dim mmDATA As TextObject
                mmDATA = report.FindObject("mmData")

                ' mmData shows the two date pickers' text. The labels are English for en-EN and
                ' Portuguese for de-DE, fr-FR and pt-PT. Any other language keeps the report's
                ' designed text.
                Select Case My.Settings.idioma

                    Case "de-DE"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                    Case "fr-FR"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                    Case "en-EN"
                        mmDATA.Text = "From: " & Me.DtpData_Inicio.Text & "    To: " & Me.DtpData_Fim.Text
                    Case "pt-PT"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                End Select


                Dim mmTipo_Relatorio As TextObject
                mmTipo_Relatorio = report.FindObject("mmTipo_Relatorio")

                Select Case My.Settings.idioma

                    Case "de-DE"
                        mmTipo_Relatorio.Text = "Relatório Por Data"
                    Case "fr-FR"
                        mmTipo_Relatorio.Text = "Relatório Por Data"
                    Case "en-EN"
                        mmTipo_Relatorio.Text = "Report by date"
                    Case "pt-PT"
                        mmTipo_Relatorio.Text = "Relatório Por Data"
                End Select

            Case "Por Cliente", "By Customer"

                ' Customers and salesmen share one query field. Which of the two is listed depends
                ' on how Select_Por_Cliente_Dentro_Prazo2 was built before this point.
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Cliente_Dentro_Prazo2

                Dim mmDATA As TextObject
                mmDATA = report.FindObject("mmData")


                Select Case My.Settings.idioma

                    Case "de-DE"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                    Case "fr-FR"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                    Case "en-EN"
                        mmDATA.Text = "From: " & Me.DtpData_Inicio.Text & "    To: " & Me.DtpData_Fim.Text
                    Case "pt-PT"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                End Select


                Dim mmTipo_Relatorio As TextObject
                mmTipo_Relatorio = report.FindObject("mmTipo_Relatorio")


                Select Case My.Settings.idioma

                    Case "de-DE"
                        mmTipo_Relatorio.Text = "Relatório Por Cliente"
                    Case "fr-FR"
                        mmTipo_Relatorio.Text = "Relatório Por Cliente"
                    Case "en-EN"
                        mmTipo_Relatorio.Text = "Report by customer"
                    Case "pt-PT"
                        mmTipo_Relatorio.Text = "Relatório Por Cliente"
                End Select

            Case "Por Vendedor", "By Salesman"
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Por_Cliente_Dentro_Prazo2

                Dim mmDATA As TextObject
                mmDATA = report.FindObject("mmData")

                Select Case My.Settings.idioma

                    Case "de-DE"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                    Case "fr-FR"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                    Case "en-EN"
                        mmDATA.Text = "From: " & Me.DtpData_Inicio.Text & "    To: " & Me.DtpData_Fim.Text
                    Case "pt-PT"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                End Select


                Dim mmTipo_Relatorio As TextObject
                mmTipo_Relatorio = report.FindObject("mmTipo_Relatorio")

                Select Case My.Settings.idioma

                    Case "de-DE"
                        ' Requires a current row in the picker; the salesman's name is read from
                        ' its second column and appended to the title.
                        mmTipo_Relatorio.Text = "Relatório Por Vendedor - " & Me.FiltroDataGridView.CurrentRow.Cells.Item(1).Value.ToString
                    Case "fr-FR"
                        mmTipo_Relatorio.Text = "Relatório Por Vendedor - " & Me.FiltroDataGridView.CurrentRow.Cells.Item(1).Value.ToString
                    Case "en-EN"
                        mmTipo_Relatorio.Text = "Report by salesman - " & Me.FiltroDataGridView.CurrentRow.Cells.Item(1).Value.ToString
                    Case "pt-PT"
                        mmTipo_Relatorio.Text = "Relatório Por Vendedor - " & Me.FiltroDataGridView.CurrentRow.Cells.Item(1).Value.ToString
                End Select

            Case "Em Contencioso", "On Litigious"
                ' Litigation uses Select_Contencioso, yet the header still shows the date range
                ' from the two pickers.
                CType(report.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = Select_Contencioso
                Dim mmDATA As TextObject
                mmDATA = report.FindObject("mmData")

                Select Case My.Settings.idioma

                    Case "de-DE"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                    Case "fr-FR"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                    Case "en-EN"
                        mmDATA.Text = "From: " & Me.DtpData_Inicio.Text & "    To: " & Me.DtpData_Fim.Text
                    Case "pt-PT"
                        mmDATA.Text = "De: " & Me.DtpData_Inicio.Text & "    Até: " & Me.DtpData_Fim.Text
                End Select


                Dim mmTipo_Relatorio As TextObject
                mmTipo_Relatorio = report.FindObject("mmTipo_Relatorio")

                Select Case My.Settings.idioma

                    Case "de-DE"
                        mmTipo_Relatorio.Text = "Documentos em contencioso"
                    Case "fr-FR"
                        mmTipo_Relatorio.Text = "Documentos em contencioso"
                    Case "en-EN"
                        mmTipo_Relatorio.Text = "Documents on litigious"
                    Case "pt-PT"
                        mmTipo_Relatorio.Text = "Documentos em contencioso"
                End Select

        End Select


        ' PreviewSettings is a static FastReport setting, so showing all buttons stays in force
        ' for later previews in the same process.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        report.Show()

    End Sub
    ''' <summary>
    ''' Returns the first column of the first row of SELECT COMPANYNAME FROM EMPRESA, as a String
    ''' inside an Object, because no return type is declared. Each call opens its own connection and
    ''' closes it in Finally.
    ''' </summary>
    Public Function Verifica_Empresa()
        Dim myconnection As SqlConnection = Nothing
        Dim Empresa_Actual As String = String.Empty

        Dim myConnectString As String = My.Settings.BrirobexConnectionString

        Try
            myconnection = New SqlConnection(myConnectString)
            Dim cmd As New SqlCommand
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "SELECT COMPANYNAME FROM EMPRESA"
            cmd.Connection = myconnection
            myconnection.Open()
            ' If the table is empty, ExecuteScalar gives Nothing and CStr leaves Nothing. If the
            ' value is DBNull, CStr throws, the Catch shows the warning and the function returns
            ' String.Empty.
            Empresa_Actual = CStr(cmd.ExecuteScalar)
        Catch ex As Exception
            ' Any error while connecting or querying is shown as this warning and not rethrown, so
            ' callers get String.Empty instead of an exception.
            BrirobexComponents.MessageBox.Show("Erro ao verificar empresa actual!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            myconnection.Close()
        End Try

        Return Empresa_Actual

    End Function

End Class
