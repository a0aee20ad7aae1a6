Imports System.Data.SqlClient

Partial Public Class Resumo_Vendas

    ''' <summary>
    ''' Lists the sales of the chosen grouping (by date, or by the customers, salespeople or zones
    ''' selected in the filter grid), shows them and their totals, and keeps the query in
    ''' Select_Por_Data for printing. Credit notes mixed with other types come negated by the query.
    ''' </summary>
    Private Sub Actualiza()
        ' Both filter strings are rebuilt from scratch on each call, so a previous selection never
        ' carries over.
        Filtro = String.Empty
        Filtro_Nome = String.Empty
        Dim porData As Boolean = GbConsulta.Text = "Por Data" OrElse GbConsulta.Text = "By Date"
        For Each linha As DataGridViewRow In FiltroDataGridView.Rows
            ' Under By Date every row is skipped and Filtro stays empty; unselected rows and the
            ' grid's blank new-row placeholder are never added.
            If porData OrElse Not linha.Selected OrElse linha.IsNewRow Then Continue For
            ' Codes are quoted, with inner quotes doubled, and joined by commas: selected codes
            ' C01 and O'B give 'C01','O''B'.
            Filtro &= If(Filtro.Length > 0, ",", "") & "'" & CStr(linha.Cells(0).Value).Replace("'", "''") & "'"
            ' Names of the same rows go into Filtro_Nome joined by ", ", in grid row order.
            Filtro_Nome &= If(Filtro_Nome.Length > 0, ", ", "") & CStr(linha.Cells(1).Value)
        Next

        Dim sql As String
        Select Case GbConsulta.Text
            Case "Por Cliente", "By Customer" : sql = CStr(Cria_Select_Cliente())
            Case "Por Vendedor", "By Salesman" : sql = CStr(Cria_Select_Vendedor())
            Case "Por Zona", "By Zone" : sql = CStr(Cria_Select_Zona())
            Case Else : sql = CStr(Cria_Select_Data())
        End Select
        ' An empty query stops here, before anything is stored or sent to the database.
        If String.IsNullOrEmpty(sql) Then
            BrirobexComponents.MessageBox.Show("Tem de seleccionar pelo menos 1 tipo de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Grouped queries need at least one selected row; By Date skips this check because its
        ' Filtro is always empty.
        If Not porData AndAlso Filtro.Length = 0 Then
            BrirobexComponents.MessageBox.Show("Tem de seleccionar pelo menos 1 registo!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Stored only after both checks pass, so a rejected attempt leaves the previous query in
        ' place for printing.
        Select_Por_Data = sql

        Dim dados As New DataTable
        Try
            Using da As New SqlDataAdapter(sql, My.Settings.BrirobexConnectionString)
                da.Fill(dados)
            End Using
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao obter resumo de vendas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        ' Clearing the columns first lets the grid regenerate them from the new table, so columns
        ' from an earlier result don't linger.
        ResumoVendasDataGridView.Columns.Clear()
        ResumoVendasDataGridView.DataSource = dados

        Dim valor, iva, total As Decimal
        ' DBNull amounts count as zero, so a row with no Iva still adds its Valor.
        For Each r As DataRow In dados.Rows
            valor += If(IsDBNull(r("Valor")), 0D, CDec(r("Valor")))
            iva += If(IsDBNull(r("Iva")), 0D, CDec(r("Iva")))
            total += If(IsDBNull(r("Valor Total")), 0D, CDec(r("Valor Total")))
        Next
        ' AwayFromZero rounds 12.345 to 12.35, where the default banker's rounding would give
        ' 12.34.
        TxtValor.Text = Math.Round(valor, 2, MidpointRounding.AwayFromZero).ToString & " €"
        TxtIva.Text = Math.Round(iva, 2, MidpointRounding.AwayFromZero).ToString & " €"
        TxtValor_Total.Text = Math.Round(total, 2, MidpointRounding.AwayFromZero).ToString & " €"

        ' Columns: 0 Tipo Venda, 1 TipoDoc (hidden), 2 Codigo, 3 DataEmissao, 4 Cod. Cliente,
        ' 5 Nome, 6 Valor, 7 Iva, 8 Valor Total.
        If ResumoVendasDataGridView.Columns.Count >= 9 Then
            ResumoVendasDataGridView.Columns(1).Visible = False
            ResumoVendasDataGridView.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ResumoVendasDataGridView.Columns(3).DefaultCellStyle.Format = "d"
            ' Columns 6 to 8 hold amounts, shown as currency with two decimals and right-aligned.
            For c As Integer = 6 To 8
                ResumoVendasDataGridView.Columns(c).DefaultCellStyle.Format = "C2"
                ResumoVendasDataGridView.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End If
    End Sub

End Class
