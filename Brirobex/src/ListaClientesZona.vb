' Lets the user pick one or more zones from a grid filled from the ZONAS table, then previews a
' FastReport client listing limited to those zones. The constructor argument fixes the sort order
' before the form is built. The toolbar button turns the selected zone codes into a SQL query,
' loads the report template from the configured reports folder, points it at the application
' database and shows the preview. Closing the form writes a log entry.
Imports System.Data.SqlClient
Imports FastReport
Imports System.ComponentModel
Public Class ListaClientesZona

    ''' <summary>
    ''' "NADA" (the default) and "0" sort by CODIGO_MANUAL and "1" sorts by NOME_CLIENTE. Any other
    ''' value matches no Case, so sqlCommand stays an empty string.
    ''' </summary>
    Public CColumn As String 'para saber qual a coluna que chamou o form

    Public Sub New(Optional ByVal clickedColumn As String = "NADA")

        Me.CColumn = clickedColumn

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub ListaClientesZona_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The entry reads as user, short date, long time, then the form title, followed by FECHAR.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub ListaClientesZona_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Principal.Refresh()
        Me.ZONASTableAdapter.Fill(Me.BrirobexDataSet.ZONAS)

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim report1 As New FastReport.Report

        Dim varZona As String = String.Empty
        Dim varZonas As String = String.Empty
        Dim sqlCommand As String = String.Empty
        Dim i As Integer
        Dim qtd As Integer
        Dim rows As Integer

        qtd = 0
        rows = ZONASDataGridView.RowCount

        ' Selected rows are counted first because the count decides between an IN list and a
        ' single equality test.
        For i = 0 To rows - 1
            If ZONASDataGridView.Rows(i).Selected = True Then
                qtd = qtd + 1
            End If
        Next i

        If (qtd) > 1 Then
            For i = 0 To rows - 1
                If ZONASDataGridView.Rows(i).Selected = True Then
                    varZonas = varZonas & "'" & ZONASDataGridView.Rows(i).Cells("Codigo").Value.ToString.Replace("'", "''") & "',"
                End If
            Next i

            varZonas = varZonas.Remove(varZonas.Length - 1, 1)

            Select Case CColumn
                Case "NADA" ' Escolhe a Ordem
                    sqlCommand = "SELECT * FROM CLIENTES WHERE ZONA_CLIENTE IN (" & varZonas & ")" & " ORDER BY CODIGO_MANUAL"
                Case "0"
                    sqlCommand = "SELECT * FROM CLIENTES WHERE ZONA_CLIENTE IN (" & varZonas & ")" & " ORDER BY CODIGO_MANUAL"
                Case "1"
                    sqlCommand = "SELECT * FROM CLIENTES WHERE ZONA_CLIENTE IN (" & varZonas & ")" & " ORDER BY NOME_CLIENTE"
            End Select
        Else
            ' With no row selected, the method returns before any report is loaded.
            If qtd = 0 Then
                Exit Sub
            End If

            ' Exactly one row is selected here, so the loop leaves varZonas holding that row's
            ' quoted code.
            For i = 0 To rows - 1
                If ZONASDataGridView.Rows(i).Selected = True Then
                    varZonas = "'" & ZONASDataGridView.Rows(i).Cells("Codigo").Value.ToString.Replace("'", "''") & "'"
                End If
            Next i

            Select Case CColumn
                Case "NADA" ' Escolhe a Ordem
                    sqlCommand = "SELECT * FROM CLIENTES WHERE ZONA_CLIENTE = " & varZonas & " ORDER BY CODIGO_MANUAL"
                Case "0"
                    sqlCommand = "SELECT * FROM CLIENTES WHERE ZONA_CLIENTE = " & varZonas & " ORDER BY CODIGO_MANUAL"
                Case "1"
                    sqlCommand = "SELECT * FROM CLIENTES WHERE ZONA_CLIENTE = " & varZonas & " ORDER BY NOME_CLIENTE"
            End Select
        End If

        report1.Load(My.Settings.Reports.ToString & "\ListagemClientesZona.frx")

        Dim i1 As Integer
        ' Every connection in the template is redirected, so the report reads the same database as
        ' the application.
        For i1 = 0 To report1.Dictionary.Connections.Count - 1
            report1.Dictionary.Connections(i1).ConnectionString = My.Settings.BrirobexConnectionString
        Next

        ' The template must contain a table data source named ADOQuery1, and its stored query is
        ' replaced by the one built above.
        CType(report1.GetDataSource("ADOQuery1"), FastReport.Data.TableDataSource).SelectCommand = sqlCommand

        ' Config is static, so this button set applies to every later preview in the process.
        FastReport.Utils.Config.PreviewSettings.Buttons = FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Open Or FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Email Or FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or FastReport.PreviewButtons.Outline Or FastReport.PreviewButtons.PageSetup Or FastReport.PreviewButtons.Edit Or FastReport.PreviewButtons.Watermark Or FastReport.PreviewButtons.Navigator Or FastReport.PreviewButtons.Close Or FastReport.PreviewButtons.Design

        report1.Show()
        report1.Dispose()

    End Sub
End Class
