' Shows the order headers from DOCUMENTO_CB in a grid. It marks each row with a status image and
' an overdue highlight, and lets the user view a row's unexported lines, trace the order or print
' reports. The header table is refilled on load, by Button2, and on each Timer1 tick while
' CheckBox1 is checked. After each binding, DataBindingComplete runs two count queries per row
' through Verifica_Linhas_Exportadas. Panel1 holds the line grid: double-clicks fill and show it,
' and single clicks hide it. Right-click tracking in the mouse handlers sets CurrentRow, which the
' trace and current-order print actions read.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports FastReport
''' <summary>
''' DataGridViewX1 lists the headers, and DataGridViewX2 inside Panel1 shows the lines of one header
''' at a time.
''' </summary>
Public Class OrdensPendentes

    ''' <summary>
    ''' A click on the form itself hides the lines panel, as the grid's single-click handlers and
    ''' Button1 do.
    ''' </summary>
    Private Sub OrdensPendentes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Panel1.Visible = False
    End Sub

    Private Sub OrdensPendentes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal

        ' The same Fill call is repeated by Button2 and on each Timer1 tick.
        Me.DOCUMENTO_CBTableAdapter.Fill(Me.BrirobexDataset.DOCUMENTO_CB)
    End Sub
    ''' <summary>
    ''' Compares the count of all lines of a header with the count of its lines whose three export
    ''' flags are all zero. It returns "V" when they match, "A" when some line was exported, and "0"
    ''' if a query fails. For example, 5 lines with 5 unexported gives "V", and 5 lines with 3
    ''' unexported gives "A". A header with no lines gives 0 = 0 and so "V". With no As clause, the
    ''' result is typed Object.
    ''' </summary>
    Private Function Verifica_Linhas_Exportadas(ByVal Documento As String)
        Dim _Sql_Connection As SqlConnection = Nothing
        Dim _Sql_Connection_Str As String = My.Settings.BrirobexConnectionString
        Dim Num_LN_Total As Integer = 0
        Dim Num_LN_Export As Integer = 0


        Dim Resultado As String = "0"
        Try
            _Sql_Connection = New SqlConnection(_Sql_Connection_Str)
            Dim _Sql_Cmd As New SqlCommand
            _Sql_Cmd.CommandType = CommandType.Text

            ' The subquery maps the visible document code to its CODIGO_AUTO key, which is the
            ' value DOCUMENTO_LN.CODIGO holds.
            _Sql_Cmd.CommandText = "SELECT COUNT(*) FROM DOCUMENTO_LN WHERE CODIGO = (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = @Documento)"
            _Sql_Cmd.Parameters.AddWithValue("@Documento", Documento)

            _Sql_Cmd.Connection = _Sql_Connection
            _Sql_Connection.Open()

            ' COUNT(*) comes back as an Object and is converted implicitly to Integer.
            Num_LN_Total = _Sql_Cmd.ExecuteScalar()


            _Sql_Cmd.CommandType = CommandType.Text
            ' Reuses the same command, so the @Documento parameter added above still applies and
            ' the connection is already open.
            _Sql_Cmd.CommandText = "SELECT COUNT(*) FROM DOCUMENTO_LN WHERE CODIGO = (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = @Documento)AND EXPORT_GT=0 AND EXPORT_GRM=0 AND EXPORT_FT=0"
            _Sql_Cmd.Connection = _Sql_Connection

            Num_LN_Export = _Sql_Cmd.ExecuteScalar()

            If Num_LN_Total = Num_LN_Export Then
                Resultado = "V"
            Else
                Resultado = "A"
            End If

        Catch ex As Exception
            ' The error is only shown, and Resultado stays "0"; callers treat that like "A"
            ' because it is not "V".
            MsgBox("Ocorreu um erro ao verificar as linhas.", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            ' Runs on success and on error, so each call releases its connection; this function
            ' runs once per grid row.
            _Sql_Connection.Close()
        End Try
        Return Resultado

    End Function

    ''' <summary>
    ''' A single click on a cell hides the lines panel.
    ''' </summary>
    Private Sub DataGridViewX1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewX1.CellClick
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Shows Panel1 and fills DataGridViewX2 with the current order's lines that are not exported
    ''' to any of the three targets. A double-click on cell content also raises CellDoubleClick,
    ''' which runs the same query again.
    ''' </summary>
    Private Sub DataGridViewX1_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewX1.CellContentDoubleClick

        Try
            Panel1.Visible = True

            Dim _Sql_Connection_Str As String = My.Settings.BrirobexConnectionString
            Dim _Sql_Connection As New SqlConnection(_Sql_Connection_Str)
            Dim _Sql_Data_Adpater As New SqlDataAdapter("select Cod_Prod,Descricao,Quantidade,Preco_m2,Desconto_1,Desconto_2,Desconto_3,Preco_Total  from documento_ln where Codigo = (select Codigo_Auto from DOCUMENTO_CB WHERE Codigo = @Codigo) and (Export_FT=0 and Export_GRM=0 and export_gt=0)", _Sql_Connection)
            ' The code is read from CurrentRow, which the preceding click has already moved to the
            ' clicked row.
            _Sql_Data_Adpater.SelectCommand.Parameters.AddWithValue("@Codigo", DataGridViewX1.CurrentRow.Cells.Item("Codigo").Value.ToString)

            Dim _DataSet As New DataSet
            ' Fill opens and closes the connection itself when it is closed, so no explicit Open
            ' is needed here.
            _Sql_Data_Adpater.Fill(_DataSet, "DOCUMENTO_LN")

            DataGridViewX2.DataSource = _DataSet.Tables("DOCUMENTO_LN")

            ' Column indexes follow the SELECT list order: 0 is Cod_Prod at 120, 1 is Descricao
            ' filling the spare width, and 2 to 7 are Quantidade to Preco_Total at 80 each.
            ' Reordering the query changes which column gets which width.
            DataGridViewX2.Columns(0).Width = 120
            DataGridViewX2.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DataGridViewX2.Columns(2).Width = 80
            DataGridViewX2.Columns(3).Width = 80
            DataGridViewX2.Columns(4).Width = 80
            DataGridViewX2.Columns(5).Width = 80
            DataGridViewX2.Columns(6).Width = 80
            ' On error the panel is hidden so it does not show lines from another order.
            DataGridViewX2.Columns(7).Width = 80
        Catch ex As Exception
            Panel1.Visible = False
            MsgBox("Ocorreu um erro ao carregar as linhas.", MsgBoxStyle.Exclamation, Application.ProductName.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' For each row, sets the Estado image from the export check and paints overdue rows red. This
    ''' reruns after every refill, so a timer tick costs two queries per listed order.
    ''' </summary>
    Private Sub DataGridViewX1_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridViewX1.DataBindingComplete

        ' One bold Font instance is shared by all highlighted cells.
        Dim BoldFont As New Font(DataGridViewX1.Font, FontStyle.Bold)
        Dim Linhas As Integer = DataGridViewX1.RowCount
        For i As Integer = 0 To Linhas - 1

            ' "V" (no line exported yet) gets the vermelho1 image; "A" and the error result "0"
            ' both get amarelo1.
            If Verifica_Linhas_Exportadas(DataGridViewX1.Rows(i).Cells("Codigo").Value.ToString) = "V" Then
                DataGridViewX1.Rows(i).Cells("Estado").Value = My.Resources.vermelho1
            Else
                DataGridViewX1.Rows(i).Cells("Estado").Value = My.Resources.amarelo1
            End If

            ' Keeps the first ten characters of the delivery value's string form, dropping any
            ' time part, and converts them back to a Date. Today is treated the same way, so both
            ' compare at day precision under the current culture's date format.
            Dim _data1 As Date = DataGridViewX1.Rows(i).Cells("DataEntrega").Value.ToString.Substring(0, 10).ToString
            Dim _data2 As Date = Date.Today.ToString.Substring(0, 10).ToString

            ' DateDiff counts days from delivery to today. A delivery two days before today gives
            ' 2 and is highlighted; today or a later day gives 0 or less and keeps the default
            ' style.
            If DateDiff(DateInterval.Day, _data1, _data2) > 0 Then
                DataGridViewX1.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                ' Only cells 0 to 3 become bold, while the red fore colour covers the whole row.
                DataGridViewX1.Rows(i).Cells(0).Style.Font = BoldFont
                DataGridViewX1.Rows(i).Cells(1).Style.Font = BoldFont
                DataGridViewX1.Rows(i).Cells(2).Style.Font = BoldFont
                DataGridViewX1.Rows(i).Cells(3).Style.Font = BoldFont

            End If
        Next
    End Sub

    ''' <summary>
    ''' Suppresses only the data error whose message equals this exact text, so the match depends on
    ''' the runtime's message language; other errors keep default handling.
    ''' </summary>
    Private Sub DataGridViewX1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridViewX1.DataError
        If e.Exception.Message = "O índice 0 não contém um valor." Then
            e.ThrowException = False
        End If
    End Sub

    ''' <summary>
    ''' Logs user, date, time, form title and document code, then opens FrmTraceDocumentosV2 as a
    ''' child with the code and "3". This is the same Tipo_Doc value the print queries filter on.
    ''' </summary>
    Private Sub RastrearDocumentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RastrearDocumentoToolStripMenuItem.Click
        Call Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - Rastrear Documento " & DataGridViewX1.CurrentRow.Cells("Codigo").Value.ToString)
        Principal.AddChildFormArgs(GetType(FrmTraceDocumentosV2), sender, New Object() {DataGridViewX1.CurrentRow.Cells("Codigo").Value.ToString, "3"}, True, Nothing)
    End Sub

    ' To store the location of the mouse.
    Private hit As DataGridView.HitTestInfo
    Private Sub DataGridViewX1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewX1.MouseDown
        ' Test to see where the mouse is relative to the DataGridView.
        hit = DataGridViewX1.HitTest(e.X, e.Y)
    End Sub

    ''' <summary>
    ''' On right-button release, clears every selection and selects the row under the point recorded
    ''' at MouseDown, also making it current so the context menu acts on it. HitTest gives -1 over
    ''' headers or empty space, so the checks leave nothing selected there.
    ''' </summary>
    Private Sub DataGridViewX1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewX1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            For i As Integer = 0 To DataGridViewX1.RowCount - 1
                DataGridViewX1.Rows(i).Selected = False
            Next
            If hit.RowIndex >= 0 AndAlso hit.ColumnIndex >= 0 Then
                DataGridViewX1.Rows(hit.RowIndex).Selected = True
                DataGridViewX1.CurrentCell = DataGridViewX1.Rows(hit.RowIndex).Cells(hit.ColumnIndex)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same query and layout as CellContentDoubleClick, but raised by a double-click anywhere in a
    ''' cell.
    ''' </summary>
    Private Sub DataGridViewX1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewX1.CellDoubleClick
        Try
            Panel1.Visible = True
            Dim _Sql_Connection_Str As String = My.Settings.BrirobexConnectionString
            Dim _Sql_Connection As New SqlConnection(_Sql_Connection_Str)

            Dim _Sql_Data_Adpater As New SqlDataAdapter("select Cod_Prod,Descricao,Quantidade,Preco_m2,Desconto_1,Desconto_2,Desconto_3,Preco_Total  from documento_ln where Codigo = (select Codigo_Auto from DOCUMENTO_CB WHERE Codigo = @Codigo) and (Export_FT=0 and Export_GRM=0 and export_gt=0)", _Sql_Connection)
            _Sql_Data_Adpater.SelectCommand.Parameters.AddWithValue("@Codigo", DataGridViewX1.CurrentRow.Cells.Item("Codigo").Value.ToString)

            Dim _DataSet As New DataSet
            _Sql_Data_Adpater.Fill(_DataSet, "DOCUMENTO_LN")

            DataGridViewX2.DataSource = _DataSet.Tables("DOCUMENTO_LN")
            DataGridViewX2.Columns(0).Width = 120
            DataGridViewX2.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DataGridViewX2.Columns(2).Width = 80
            DataGridViewX2.Columns(3).Width = 80
            DataGridViewX2.Columns(4).Width = 80
            DataGridViewX2.Columns(5).Width = 80
            DataGridViewX2.Columns(6).Width = 80
            DataGridViewX2.Columns(7).Width = 80
        Catch ex As Exception
            Panel1.Visible = False
            MsgBox("Ocorreu um erro ao carregar as linhas.", MsgBoxStyle.Exclamation, Application.ProductName.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A click on cell content hides the lines panel as well.
    ''' </summary>
    Private Sub DataGridViewX1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewX1.CellContentClick
        Panel1.Visible = False
    End Sub


    ''' <summary>
    ''' Closes the lines panel.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Panel1.Visible = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Manual refresh of the header list, which also recomputes status images and highlighting.
        Me.DOCUMENTO_CBTableAdapter.Fill(Me.BrirobexDataset.DOCUMENTO_CB)
    End Sub

    ''' <summary>
    ''' Each tick refills the headers while CheckBox1 keeps the timer enabled.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.DOCUMENTO_CBTableAdapter.Fill(Me.BrirobexDataset.DOCUMENTO_CB)
    End Sub


    ''' <summary>
    ''' Auto-refresh runs only while the box is checked.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            Timer1.Enabled = True
        Else
            Timer1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Prints the report with the queries saved in its file, only pointing its connections at the
    ''' application's database.
    ''' </summary>
    Private Sub TodasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TodasToolStripMenuItem.Click
        Dim Report1 As New Report

        Try
            ' Any failure while loading the file or rewriting its connections is reported as a
            ' missing file and stops the print.
            Report1.Load(My.Settings.Reports.ToString & "\OrdensPendentes.frx")
            For i As Integer = 0 To Report1.Dictionary.Connections.Count - 1
                ' Every connection defined in the report is redirected so it reads the same
                ' database as the form.
                Report1.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next
        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' This preview setting lives in FastReport's global config, so it also applies to reports
        ' shown later.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        Report1.Show()
    End Sub

    ''' <summary>
    ''' Prints only the current row's order by replacing both report data source queries. The header
    ''' must have Tipo_Doc 3 and all three export flags at zero, and only unexported lines are
    ''' included.
    ''' </summary>
    Private Sub ActualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualToolStripMenuItem.Click

        ' Single quotes in the code are doubled so it stays one SQL literal; for example, A'1
        ' becomes 'A''1'.
        Dim Sel_1 As String = "SELECT Codigo_Auto, Codigo, Nome_Cliente, DataEmissao,Observacoes FROM DOCUMENTO_CB WHERE (Codigo = '" & DataGridViewX1.CurrentRow.Cells("Codigo").Value.ToString.Replace("'", "''") & "') and (Tipo_Doc = 3) AND (Export_GT = 0) AND (Export_FT = 0) AND (Export_GRM = 0)"
        Dim Sel_2 As String = "SELECT * FROM DOCUMENTO_LN WHERE codigo in (SELECT Codigo_Auto FROM DOCUMENTO_CB WHERE (Codigo = '" & DataGridViewX1.CurrentRow.Cells("Codigo").Value.ToString.Replace("'", "''") & "') and (Tipo_Doc = 3) AND (Export_GT = 0) AND (Export_FT = 0) AND (Export_GRM = 0)) and (Export_FT=0 and Export_GRM=0 and export_gt=0) order by codigo"

        Dim Report1 As New Report

        Try
            Report1.Load(My.Settings.Reports.ToString & "\OrdensPendentes.frx")
            For i As Integer = 0 To Report1.Dictionary.Connections.Count - 1
                Report1.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        Try
            ' A missing data source with this name, or one that is not a table source, makes this
            ' step throw, which ends in the message below.
            DirectCast(Report1.GetDataSource("DOCUMENTO_CB"), FastReport.Data.TableDataSource).SelectCommand = Sel_1
            DirectCast(Report1.GetDataSource("DOCUMENTO_LN"), FastReport.Data.TableDataSource).SelectCommand = Sel_2

        Catch
            BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try


        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        Report1.Show()
    End Sub

    ''' <summary>
    ''' Prints the orders of all selected rows with the same filters as the current-order print.
    ''' </summary>
    Private Sub SeleccionadasToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SeleccionadasToolStripMenuItem.Click
        Dim Codigos As String = ""
        ' Builds a quoted, comma-separated list; selected codes A1 and B'2 give 'A1','B''2'.
        For i As Integer = 0 To DataGridViewX1.RowCount() - 1
            If DataGridViewX1.Rows(i).Selected Then
                If Codigos = "" Then
                    Codigos &= "'" & DataGridViewX1.Rows(i).Cells("Codigo").Value.ToString.Replace("'", "''") & "'"
                Else
                    Codigos &= ",'" & DataGridViewX1.Rows(i).Cells("Codigo").Value.ToString.Replace("'", "''") & "'"
                End If

            End If

        Next

        ' With no selected row the IN list would be empty, so the print stops here.
        If Codigos = "" Then
            BrirobexComponents.MessageBox.Show("Nenhuma linha seleccionada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The IN list replaces the single code equality used by the current-order print, and all
        ' other filters stay the same.
        Dim Sel_1 As String = "SELECT Codigo_Auto, Codigo, Nome_Cliente, DataEmissao,Observacoes FROM DOCUMENTO_CB WHERE (Codigo IN (" & Codigos & ")) and (Tipo_Doc = 3) AND (Export_GT = 0) AND (Export_FT = 0) AND (Export_GRM = 0)"
        Dim Sel_2 As String = "SELECT * FROM DOCUMENTO_LN WHERE codigo in (SELECT Codigo_Auto FROM DOCUMENTO_CB WHERE (Codigo IN (" & Codigos & ")) and (Tipo_Doc = 3) AND (Export_GT = 0) AND (Export_FT = 0) AND (Export_GRM = 0)) and (Export_FT=0 and Export_GRM=0 and export_gt=0) order by codigo"

        Dim Report1 As New Report

        Try
            Report1.Load(My.Settings.Reports.ToString & "\OrdensPendentes.frx")
            For i As Integer = 0 To Report1.Dictionary.Connections.Count - 1
                Report1.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        Try
            DirectCast(Report1.GetDataSource("DOCUMENTO_CB"), FastReport.Data.TableDataSource).SelectCommand = Sel_1
            DirectCast(Report1.GetDataSource("DOCUMENTO_LN"), FastReport.Data.TableDataSource).SelectCommand = Sel_2

        Catch
            BrirobexComponents.MessageBox.Show("Campos do relatório não encontrados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try


        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        Report1.Show()
    End Sub

    ''' <summary>
    ''' Shows OrdensPendentes_Stocks.frx with its saved queries, without the query replacement the
    ''' current and selected prints apply.
    ''' </summary>
    Private Sub MapaDeNecessidadesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapaDeNecessidadesToolStripMenuItem.Click

        Dim Report1 As New Report

        Try
            Report1.Load(My.Settings.Reports.ToString & "\OrdensPendentes_Stocks.frx")
            For i As Integer = 0 To Report1.Dictionary.Connections.Count - 1
                Report1.Dictionary.Connections(i).ConnectionString = My.Settings.BrirobexConnectionString
            Next

        Catch
            BrirobexComponents.MessageBox.Show("Ficheiro de relatório não encontrado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.All
        Report1.Show()

    End Sub
End Class
