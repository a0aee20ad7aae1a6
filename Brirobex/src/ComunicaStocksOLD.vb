' Builds the company's stock inventory export from a database view, shown in a grid and saved by
' the user as either an XML stock file or a semicolon-separated CSV file. The toolbar load button
' fills the grid, and both export handlers then read its columns by position 0 to 5: category,
' code, description, number code, quantity and unit. The XML export also reads the company tax
' number from the database and takes the fiscal year and end date from the form's controls.
Imports System.IO
Imports System.Xml
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar.Controls
Imports System.Text
Imports DevComponents.DotNetBar

Public Class ComunicaStocksOLD

    ''' <summary>
    ''' Reads the company tax number from EMPRESA. It returns the first column of the first row, and
    ''' throws if the query fails or returns no value.
    ''' </summary>
    Private Function Get_NIF_Empresa()
        Dim Conn As SqlConnection = Nothing
        Dim dadosString As String = String.Empty
        Dim stringConexao As String = My.Settings.BrirobexConnectionString

        Try
            Conn = New SqlConnection(stringConexao)

            Dim cmd = New SqlCommand
            With cmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT TAXREGISTRATIONNUMBER FROM EMPRESA"
                .Connection = Conn
                Conn.Open()
                dadosString = .ExecuteScalar
            End With
            ' ExecuteScalar returns Nothing when EMPRESA has no rows, and that also lands here.
            If String.IsNullOrEmpty(dadosString) Then
                Throw New InvalidOperationException("TAXREGISTRATIONNUMBER")
            End If

        Catch ex As Exception
            Throw

        Finally
            Conn.Close()
        End Try

        Return dadosString
    End Function

    Private Sub FicheiroXMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FicheiroXMLToolStripMenuItem.Click
        ' An empty grid means the load button has not been used yet or the view returned nothing,
        ' so no file is offered.
        If DataGridViewX1.RowCount = 0 Then
            BrirobexComponents.MessageBox.Show("Não filtrou os artigos com existencias em stock.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' k becomes True only in the Catch block, and the Finally block uses it to show the
        ' success message only when nothing failed.
        Dim k As Boolean = False
        Dim strFicheiro As String = "Stock_1_01.xml"
        Me.SaveFileDialog1.FileName = strFicheiro
        Me.SaveFileDialog1.Filter = "xml files (*.xml)|*.xml|All files (*.*)|*.*"
        If Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strFicheiro = Me.SaveFileDialog1.FileName
            Dim wl As XmlTextWriter = Nothing
            Try
                wl = New XmlTextWriter(strFicheiro, Nothing)
                ' The declaration and the root element are written raw, so the writer does not
                ' track the root, and the closing tag must also be written raw at the end of the
                ' file.
                wl.WriteRaw("<?xml version= ""1.0"" encoding=""UTF-8""?>")
                wl.Formatting = Formatting.Indented
                wl.WriteString("")
                wl.WriteRaw("<ns:StockFile xmlns:doc=""urn:schemas-basda-org:schema-extensions:documentation"" xmlns:ns=""urn:StockFile:PT_1_01"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"">")

                wl.WriteStartElement("ns:StockHeader")
                wl.WriteElementString("ns:FileVersion", "1_01")
                ' A missing tax number throws here, and the Catch block below reports it as a
                ' general export error.
                wl.WriteElementString("ns:TaxRegistrationNumber", Get_NIF_Empresa())
                ' Day and month are padded to two digits to form yyyy-MM-dd, so day 5 of month 3
                ' gives "-03-05" after the year.
                Dim stringDia As String = Me.dtpEndDate.Value.Day
                If stringDia.Length = 1 Then
                    stringDia = "0" & stringDia
                End If
                Dim stringMes As String = Me.dtpEndDate.Value.Month
                If stringMes.Length = 1 Then
                    stringMes = "0" & stringMes
                End If
                Dim stringAno As String = Me.dtpEndDate.Value.Year
                ' FiscalYear comes from the text box, not the date picker, so the two can differ
                ' if the user edits one of them.
                wl.WriteElementString("ns:FiscalYear", Me.txtAnoFiscal.Text)
                wl.WriteElementString("ns:EndDate", stringAno & "-" & stringMes & "-" & stringDia)
                wl.WriteElementString("ns:NoStock", "false")
                wl.WriteEndElement()

                For i As Integer = 0 To Me.DataGridViewX1.RowCount - 1
                    wl.WriteStartElement("ns:Stock")
                    wl.WriteElementString("ns:ProductCategory", Me.DataGridViewX1.Rows(i).Cells(0).Value.ToString())
                    wl.WriteElementString("ns:ProductCode", Me.DataGridViewX1.Rows(i).Cells(1).Value.ToString())
                    ' The description is trimmed and passed through both character filters, then
                    ' cut to at most 60 characters.
                    Dim strCaracteresEspeciais As String = RCE2(retiraCaracteresEspeciais(Trim(Me.DataGridViewX1.Rows(i).Cells(2).Value.ToString)))

                    If strCaracteresEspeciais.Length > 60 Then
                        strCaracteresEspeciais = strCaracteresEspeciais.Substring(0, 60)
                    End If

                    wl.WriteElementString("ns:ProductDescription", strCaracteresEspeciais)
                    wl.WriteElementString("ns:ProductNumberCode", Me.DataGridViewX1.Rows(i).Cells(3).Value.ToString())
                    Dim es As String = Me.DataGridViewX1.Rows(i).Cells(4).Value.ToString()
                    If es.Length = 0 Then
                        ' A blank quantity becomes "0" so that CDbl below does not fail on an
                        ' empty string.
                        es = 0
                    End If
                    ' CDbl parses with the current culture, and the result is rounded half away
                    ' from zero to two decimals, so 2.125 becomes 2.13. Any comma in the result is
                    ' replaced by a dot, so XML quantities always use a dot as the decimal
                    ' separator.
                    wl.WriteElementString("ns:ClosingStockQuantity", Math.Round(CDbl(es), 2, MidpointRounding.AwayFromZero).ToString.Replace(",", "."))
                    Dim un As String = Trim(Me.DataGridViewX1.Rows(i).Cells(5).Value.ToString())
                    If un.Length = 0 Then
                        ' A missing unit is written as "Un", and the warning appears once for each
                        ' such row.
                        un = "Un"
                        BrirobexComponents.MessageBox.Show("Atenção, produto x sem unidade de medida na ficha de produto." & vbLf & vbCr & "Vai gerado ficheiro com a unidade : UN", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    wl.WriteElementString("ns:UnitOfMeasure", un)
                    wl.WriteEndElement()
                Next

                wl.WriteRaw("</ns:StockFile>")
                wl.Close()
            Catch
                BrirobexComponents.MessageBox.Show("Erro ao gerar ficheiro de stocks.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                k = True
            Finally
                If wl IsNot Nothing Then wl.Close()
                If k = False Then
                    BrirobexComponents.MessageBox.Show("Ficheiro de stocks gerado com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Try
        End If
    End Sub

    Private Sub FicheiroCSVToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FicheiroCSVToolStripMenuItem.Click
        If DataGridViewX1.RowCount = 0 Then
            BrirobexComponents.MessageBox.Show("Não filtrou os artigos com existencias em stock.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim k As Boolean = False
        ' The CSV has the same six columns as each XML Stock element, with a header line, but no
        ' tax number, fiscal year or date.
        Dim strFicheiro As String = "Stock_1_01.csv"
        Me.SaveFileDialog1.FileName = strFicheiro
        Me.SaveFileDialog1.Filter = "csv files (*.csv)|*.csv|All files (*.*)|*.*"
        If Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strFicheiro = Me.SaveFileDialog1.FileName
            Dim wl As StreamWriter = Nothing
            Try
                ' False overwrites any existing file at the chosen path instead of appending to
                ' it.
                wl = New StreamWriter(strFicheiro, False)
                wl.WriteLine("ProductCategory;ProductCode;ProductDescription;ProductNumberCode;ClosingStockQuantity;UnitOfMeasure")
                For i As Integer = 0 To Me.DataGridViewX1.RowCount - 1
                    wl.Write(Me.DataGridViewX1.Rows(i).Cells(0).Value.ToString() + ";")
                    wl.Write(Me.DataGridViewX1.Rows(i).Cells(1).Value.ToString() + ";")
                    Dim strCaracteresEspeciais As String = RCE2(retiraCaracteresEspeciais(Trim(Me.DataGridViewX1.Rows(i).Cells(2).Value.ToString)))

                    If strCaracteresEspeciais.Length > 60 Then
                        strCaracteresEspeciais = strCaracteresEspeciais.Substring(0, 60)
                    End If

                    ' Only descriptions containing a double quote are quoted, and inner quotes are
                    ' doubled, so A"B is written as "A""B".
                    If strCaracteresEspeciais.IndexOf("""") >= 0 Then
                        strCaracteresEspeciais = strCaracteresEspeciais.Replace("""", """""")
                        strCaracteresEspeciais = """" & strCaracteresEspeciais & """"
                    End If

                    wl.Write(strCaracteresEspeciais + ";")
                    wl.Write(Me.DataGridViewX1.Rows(i).Cells(3).Value.ToString() + ";")
                    Dim es As String = Me.DataGridViewX1.Rows(i).Cells(4).Value.ToString()
                    If es.Length = 0 Then
                        es = 0
                    End If
                    ' Unlike the XML export, a dot is replaced by a comma here, so 12.35 is
                    ' written as 12,35.
                    wl.Write(Math.Round(CDbl(es), 2, MidpointRounding.AwayFromZero).ToString.Replace(".", ",") + ";")
                    Dim un As String = Trim(Me.DataGridViewX1.Rows(i).Cells(5).Value.ToString())
                    If un.Length = 0 Then
                        un = "Un"
                        BrirobexComponents.MessageBox.Show("Atenção, produto x sem unidade de medida na ficha de produto." & vbLf & vbCr & "Vai gerado ficheiro com a unidade : UN", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    wl.WriteLine(un)
                Next

                wl.Close()
            Catch
                BrirobexComponents.MessageBox.Show("Erro ao gerar ficheiro de stocks.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                k = True
            Finally
                If wl IsNot Nothing Then wl.Close()
                If k = False Then
                    BrirobexComponents.MessageBox.Show("Ficheiro de stocks gerado com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Try
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim stringConexao As String = My.Settings.BrirobexConnectionString
        Dim conn As New SqlConnection(stringConexao)
        ' The view's column order must match the positions 0 to 5 that the export handlers read.
        ' SqlDataAdapter.Fill opens and closes the connection itself.
        Dim sqlAdapter As New SqlDataAdapter("SELECT * from VW_Stocks_com_pvp order by ProductDescription", conn)
        Dim dataset_sql As New DataSet

        sqlAdapter.Fill(dataset_sql, "PRODUTOS")

        Me.DataGridViewX1.DataSource = dataset_sql.Tables("PRODUTOS")

        ' Column 2 is the description and fills the remaining width, while the other columns get a
        ' fixed width.
        Me.DataGridViewX1.Columns(1).Width = 150
        Me.DataGridViewX1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewX1.Columns(3).Width = 150
        Me.DataGridViewX1.Columns(4).Width = 150
        Me.DataGridViewX1.Columns(5).Width = 150

    End Sub

    Private Sub ComunicaStocks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts with today as the end date and its year as the fiscal year.
        dtpEndDate.Value = Date.Today
        txtAnoFiscal.Text = dtpEndDate.Value.Year
    End Sub

    Private Sub txtAnoFiscal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAnoFiscal.TextChanged
        ' Emptying the fiscal year box puts the date picker's year back, so the XML export never
        ' writes an empty FiscalYear.
        If Trim(txtAnoFiscal.Text).Length = 0 Then
            txtAnoFiscal.Text = dtpEndDate.Value.Year
        End If
    End Sub

End Class
