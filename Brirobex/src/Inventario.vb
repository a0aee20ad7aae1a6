' Inventory screen for the logged-in user, whose login is read from Principal.lblUser.Text. One
' button loads the current stock view and fills in purchase and sale prices looked up per product.
' Another reloads the user's last saved inventory. The grid's columns come from the SELECT lists
' and are addressed by index 0 to 8 throughout, so the column order in both queries must stay the
' same. Only the unit price column can be edited, and each edit recomputes every row total and the
' grand total in txtTotal. Saving always deletes the user's saved rows first, then inserts one row
' per grid line and copies each edited unit price into the average purchase price; export saves
' the same way before writing a semicolon-separated CSV.
Imports RenmeVo
Imports Brirobex.CBase_Comum.VarGlobais

Public Class Inventario

    ''' <summary>
    ''' Removes every saved inventory row for the given login, so the inserts that follow replace
    ''' the whole inventory rather than adding to it. The result is the deleted row count, or an
    ''' empty string when the delete throws.
    ''' </summary>
    Private Function Apaga_Inventario_Anterior(Login As String)

        Dim MyConnection As SqlClient.SqlConnection = Nothing
        Dim ObjRet As String = String.Empty
        Dim CS As String = My.Settings.BrirobexConnectionString

        Try
            MyConnection = New SqlClient.SqlConnection(CS)
            Dim MyCommand As New SqlClient.SqlCommand()

            MyCommand.CommandType = CommandType.Text

            MyCommand.CommandText = "DELETE FROM TINVENTARIO WHERE LOGIN = @Login"
            MyCommand.Parameters.AddWithValue("@Login", Login)

            MyCommand.Connection = MyConnection

            MyConnection.Open()
            ' ExecuteNonQuery gives the number of rows removed; zero simply means the user had no
            ' saved inventory.
            ObjRet = CInt(MyCommand.ExecuteNonQuery())

        Catch ex As Exception

        Finally
            MyConnection.Close()
        End Try
        Return ObjRet
    End Function

    ''' <summary>
    ''' This inserts one inventory row. It returns the inserted row count as a string, or an empty
    ''' string on error.
    ''' </summary>
    Private Function Inserir_Inventario(Productcategory As String, ProductCode As String, ProductDescription As String, ProductNumberCode As String, ClosingStockQuantity As String, UnitOfMeasure As String, UnitPrice As String, Login As String, PrecoVenda As String)

        ' Grid cell values arrive here as text produced with the current culture, which can put a
        ' comma in decimals.
        Dim MyConnection As SqlClient.SqlConnection = Nothing
        Dim ObjRet As String = String.Empty
        Dim CS As String = My.Settings.BrirobexConnectionString

        Try
            MyConnection = New SqlClient.SqlConnection(CS)
            Dim MyCommand As New SqlClient.SqlCommand()

            With MyCommand
                .CommandType = CommandType.Text

                .CommandText = "INSERT INTO TInventario (Productcategory,ProductCode,ProductDescription,ProductNumberCode,ClosingStockQuantity,UnitOfMeasure,UnitPrice,Login,PrecoVenda) VALUES (@Productcategory, @ProductCode, @ProductDescription, @ProductNumberCode,@ClosingStockQuantity, @UnitOfMeasure,@UnitPrice, @Login,@PrecoVenda) "
                .Parameters.AddWithValue("@Productcategory", Productcategory)
                .Parameters.AddWithValue("@ProductCode", ProductCode)
                .Parameters.AddWithValue("@ProductDescription", ProductDescription)
                .Parameters.AddWithValue("@ProductNumberCode", ProductNumberCode)
                ' The comma is swapped for a dot so the numeric text reaches SQL Server with a dot
                ' as the decimal point, for example "3,5" becomes "3.5"; unit price and sale price
                ' below get the same treatment.
                .Parameters.AddWithValue("@ClosingStockQuantity", ClosingStockQuantity.Replace(",", "."))
                .Parameters.AddWithValue("@UnitOfMeasure", UnitOfMeasure)
                .Parameters.AddWithValue("@UnitPrice", UnitPrice.Replace(",", "."))
                .Parameters.AddWithValue("@Login", Login)
                .Parameters.AddWithValue("@PrecoVenda", PrecoVenda.Replace(",", "."))

                .Connection = MyConnection

            End With

            MyConnection.Open()
            ' On success this is the text "1"; callers compare the result with "" to detect a
            ' failed insert.
            ObjRet = CInt(MyCommand.ExecuteNonQuery())

        Catch ex As Exception

        Finally
            MyConnection.Close()
        End Try
        Return ObjRet
    End Function

    ''' <summary>
    ''' Loads a fresh inventory from the stock view after the user confirms, replacing what is shown
    ''' in the grid.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        Dim TotalInventario As Double = 0

        Dim ObjRespostaDlg As DialogResult
        ObjRespostaDlg = BrirobexComponents.MessageBox.Show("Vai anular o seu inventário anterior." & Chr(10) & Chr(13) & "Deseja continuar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If ObjRespostaDlg = vbNo Then Exit Sub
        ' Once confirmed, the saved rows are deleted before anything loads, so the old inventory
        ' is gone even if this new list is never saved.
        Apaga_Inventario_Anterior(Principal.lblUser.Text)
        Label1.Visible = True
        Application.DoEvents()

        Dim cs As String = My.Settings.BrirobexConnectionString
        Dim sc As New SqlClient.SqlConnection(cs)

        ' UnitPrice and TotalPrice start as 0.000 placeholders so the grid has those columns; the
        ' price lookup below fills UnitPrice and the loop fills TotalPrice.
        Dim da As New SqlClient.SqlDataAdapter("SELECT  Productcategory, ProductCode, ProductDescription, ProductNumberCode, ClosingStockQuantity, UnitOfMeasure, 0.000 as UnitPrice, 0.000 as TotalPrice,PrecoVenda from VW_Stocks order by ProductDescription", sc)
        Dim ds As New DataSet
        da.Fill(ds, "PRODUTOS")
        DataGridViewX1.DataSource = ds.Tables("PRODUTOS")

        DataGridViewX1.Columns(1).Width = 150
        DataGridViewX1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridViewX1.Columns(3).Width = 150
        DataGridViewX1.Columns(4).Width = 130 'CLOSING STOCK
        DataGridViewX1.Columns(5).Width = 100
        DataGridViewX1.Columns(6).Width = 130 'UNIT PRICE
        DataGridViewX1.Columns(7).Width = 130 'TOTAL INVENTÁRIO
        DataGridViewX1.Columns(8).Width = 130 'PRECO VENDA

        DataGridViewX1.Columns(0).ReadOnly = True
        DataGridViewX1.Columns(1).ReadOnly = True
        DataGridViewX1.Columns(2).ReadOnly = True
        DataGridViewX1.Columns(3).ReadOnly = True
        DataGridViewX1.Columns(4).ReadOnly = True
        DataGridViewX1.Columns(5).ReadOnly = True
        ' Column 6, the unit price, is the only editable column; the KeyPress filter and
        ' CellEndEdit recalculation rely on that.
        DataGridViewX1.Columns(6).ReadOnly = False
        DataGridViewX1.Columns(7).ReadOnly = True
        DataGridViewX1.Columns(8).ReadOnly = True

        ' Prices must be filled before the totals loop, otherwise every total would be the
        ' placeholder zero.
        If DataGridViewX1.RowCount > 0 Then Actualiza_Preco_Compra_Venda()
        'Função para fazer o txtTotal
        For i = 0 To DataGridViewX1.RowCount - 1


            ' Row total is quantity times unit price rounded to 3 decimals, for example 2.5 ×
            ' 1.2345 = 3.08625 gives 3.086; the reload and edit handlers do not round this value.
            DataGridViewX1.Rows(i).Cells(7).Value = Math.Round(DataGridViewX1.Rows(i).Cells(4).Value * DataGridViewX1.Rows(i).Cells(6).Value, 3, MidpointRounding.AwayFromZero)
            TotalInventario += DataGridViewX1.Rows(i).Cells(7).Value
        Next
        ' The custom format drops the leading zero, so a total of 0 comes out as only the decimal
        ' separator plus "00 €"; the group commas turn on the culture's thousands separator.
        txtTotal.Text = (Math.Round(TotalInventario, 2, MidpointRounding.AwayFromZero)).ToString("##,##,###.00 €")
        ' Restores the missing leading zero when the culture's decimal separator is a comma.
        If txtTotal.Text = ",00 €" Then txtTotal.Text = "0,00 €"

        DataGridViewX1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridViewX1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewX1.Columns(6).DefaultCellStyle.Format = "C3"
        DataGridViewX1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridViewX1.Columns(7).DefaultCellStyle.Format = "C3"
        DataGridViewX1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewX1.Columns(8).DefaultCellStyle.Format = "C3"
        DataGridViewX1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Label1.Visible = False
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' For each row, fills UnitPrice with the last purchase price and PrecoVenda with the sale
    ''' price, then marks suspect prices in orange. Cells are found by column name, so the SELECT
    ''' aliases must keep these names.
    ''' </summary>
    Private Sub Actualiza_Preco_Compra_Venda()

        'CODIGO PARA PROCURAR O ULTIMO PREÇO UNITÁRIO EM DOCUMENTOS_LN, FUTURO
        For i = 0 To DataGridViewX1.RowCount - 1
            DataGridViewX1.Rows(i).Cells("UnitPrice").Value = Get_Ultimo_Preco_Compra(DataGridViewX1.Rows(i).Cells("ProductCode").Value.ToString())
            DataGridViewX1.Rows(i).Cells("PrecoVenda").Value = Get_Preco_Venda(DataGridViewX1.Rows(i).Cells("ProductCode").Value.ToString())
            ' A zero sale price, which the lookup also returns when it fails, colours only the
            ' sale price cell.
            If DataGridViewX1.Rows(i).Cells("PrecoVenda").Value = 0 Then
                DataGridViewX1.Rows(i).Cells("PrecoVenda").Style.BackColor = Color.Orange
            ElseIf DataGridViewX1.Rows(i).Cells("PrecoVenda").Value > 0 And DataGridViewX1.Rows(i).Cells("PrecoVenda").Value < DataGridViewX1.Rows(i).Cells("UnitPrice").Value Then
                DataGridViewX1.Rows(i).Cells("UnitPrice").Style.BackColor = Color.Orange
                DataGridViewX1.Rows(i).Cells("PrecoVenda").Style.BackColor = Color.Orange
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns the unit price of the newest purchase line for the product among documents of type
    ''' '14', falling back to the average price when that gives zero.
    ''' </summary>
    Private Function Get_Ultimo_Preco_Compra(CodProduto As String)

        Dim MyConnection As SqlClient.SqlConnection = Nothing
        Dim ObjRet As Double = 0
        Dim CS As String = My.Settings.BrirobexConnectionString

        Try
            MyConnection = New SqlClient.SqlConnection(CS)
            Dim MyCommand As New SqlClient.SqlCommand()

            MyCommand.CommandType = CommandType.Text

            ' The unit price is PRECO_TOTAL divided by QUANTIDADE, and the highest CODIGO_AUTO
            ' counts as the newest line.
            MyCommand.CommandText = "SELECT TOP (1) (PRECO_TOTAL/QUANTIDADE) AS PRECO " & _
                                    " FROM DOCUMENTO_LN WHERE CODIGO IN (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE TIPO_DOC = '14')" & _
                                    " AND COD_PROD = @CodProduto " & _
                                    " ORDER BY CODIGO_AUTO DESC"
            MyCommand.Parameters.AddWithValue("@CodProduto", CodProduto)

            MyCommand.Connection = MyConnection

            MyConnection.Open()
            ' With no matching line ExecuteScalar returns Nothing and CDbl turns it into 0, which
            ' triggers the fallback; a NULL result or a zero quantity throws instead and ends in
            ' the Catch.
            ObjRet = CDbl(MyCommand.ExecuteScalar)
            If ObjRet = 0 Then ObjRet = (Get_Preco_Compra_Medio(CodProduto))
        Catch ex As Exception
            ' Errors give 0 without trying the average price.
            ObjRet = 0
        Finally
            MyConnection.Close()
        End Try
        Return ObjRet
    End Function
    ''' <summary>
    ''' Reads PRECO_MEDIO from the newest TBPRECOS_LN row (highest ID) for the product; a NULL
    ''' becomes 0, and a missing row gives 0 through CDbl(Nothing).
    ''' </summary>
    Private Function Get_Preco_Compra_Medio(CodProduto As String)

        Dim MyConnection As SqlClient.SqlConnection = Nothing
        Dim ObjRet As Double = 0
        Dim CS As String = My.Settings.BrirobexConnectionString

        Try
            MyConnection = New SqlClient.SqlConnection(CS)
            Dim MyCommand As New SqlClient.SqlCommand()

            MyCommand.CommandType = CommandType.Text

            MyCommand.CommandText = "SELECT TOP (1) ISNULL(PRECO_MEDIO,0) AS PRECO_MEDIO " & _
                                    " FROM TBPRECOS_LN" & _
                                    " WHERE CODPRODUTO = @CodProduto " & _
                                    " ORDER BY ID DESC"
            MyCommand.Parameters.AddWithValue("@CodProduto", CodProduto)

            MyCommand.Connection = MyConnection

            MyConnection.Open()
            ObjRet = CDbl(MyCommand.ExecuteScalar)

        Catch ex As Exception
            ObjRet = 0
        Finally
            MyConnection.Close()
        End Try
        Return ObjRet
    End Function
    ''' <summary>
    ''' Reads the sale price from the newest TBPRECOS_LN row for the product, returning 0 when there
    ''' is no row or on error.
    ''' </summary>
    Private Function Get_Preco_Venda(CodProduto As String)

        Dim MyConnection As SqlClient.SqlConnection = Nothing
        Dim ObjRet As Double = 0
        Dim CS As String = My.Settings.BrirobexConnectionString

        Try
            MyConnection = New SqlClient.SqlConnection(CS)
            Dim MyCommand As New SqlClient.SqlCommand()

            MyCommand.CommandType = CommandType.Text

            MyCommand.CommandText = "SELECT TOP (1) ISNULL(PRECO,0) AS PRECOVENDA " & _
                                    " FROM TBPRECOS_LN" & _
                                    " WHERE CODPRODUTO = @CodProduto " & _
                                    " ORDER BY ID DESC"
            MyCommand.Parameters.AddWithValue("@CodProduto", CodProduto)

            MyCommand.Connection = MyConnection

            MyConnection.Open()
            ObjRet = CDbl(MyCommand.ExecuteScalar)
            ' Products in the category "PEÇAS TEMPERADO" get 38% taken off, rounded to 3 decimals,
            ' for example 10 becomes 6.2. The category query opens a second connection while this
            ' one is still open.
            If Get_Categoria_Produto(CodProduto) = "PEÇAS TEMPERADO" Then ObjRet = Math.Round(ObjRet - (ObjRet * 0.38), 3, MidpointRounding.AwayFromZero)
        Catch ex As Exception
            ObjRet = 0
        Finally
            MyConnection.Close()
        End Try
        Return ObjRet
    End Function
    ''' <summary>
    ''' Returns the product's category in upper case so the comparison in Get_Preco_Venda does not
    ''' depend on letter case.
    ''' </summary>
    Private Function Get_Categoria_Produto(CodProduto As String)

        Dim MyConnection As SqlClient.SqlConnection = Nothing
        Dim ObjRet As String = String.Empty
        Dim CS As String = My.Settings.BrirobexConnectionString

        Try
            MyConnection = New SqlClient.SqlConnection(CS)
            Dim MyCommand As New SqlClient.SqlCommand()

            MyCommand.CommandType = CommandType.Text

            MyCommand.CommandText = "SELECT TOP (1) UPPER(CATEGORIA) AS CATEGORIA" & _
                                    " FROM PRODUTOS" & _
                                    " WHERE CODIGO = @CodProduto " & _
                                    " ORDER BY COD_AUTO DESC"
            MyCommand.Parameters.AddWithValue("@CodProduto", CodProduto)

            MyCommand.Connection = MyConnection

            MyConnection.Open()
            ' A missing product gives CStr(Nothing), an empty string; a NULL category makes CStr
            ' throw, which the Catch also turns into "".
            ObjRet = CStr(MyCommand.ExecuteScalar)


        Catch ex As Exception
            ObjRet = ""
        Finally
            MyConnection.Close()
        End Try
        Return ObjRet
    End Function

    ''' <summary>
    ''' Writes the edited unit price as the average purchase price. The result is the affected row
    ''' count, which callers ignore.
    ''' </summary>
    Private Function Actualiza_Preco_Compra_Medio(CodProduto As String, PrecoProduto As String)


        Dim MyConnection As SqlClient.SqlConnection = Nothing
        Dim ObjRet As Double = 0
        Dim CS As String = My.Settings.BrirobexConnectionString

        Try
            MyConnection = New SqlClient.SqlConnection(CS)
            Dim MyCommand As New SqlClient.SqlCommand()

            With MyCommand
                .CommandType = CommandType.Text

                ' Updates every TBPRECOS_LN row for the product, while the readers above only look
                ' at the newest one.
                .CommandText = "UPDATE TBPRECOS_LN SET PRECO_MEDIO = @PrecoProduto" & _
                                " WHERE CODPRODUTO = @CodProduto"
                ' Same comma-to-dot conversion as the inventory insert, so culture-formatted text
                ' reaches SQL Server with a dot.
                .Parameters.AddWithValue("@PrecoProduto", PrecoProduto.Replace(",", "."))
                .Parameters.AddWithValue("@CodProduto", CodProduto)
                .Connection = MyConnection
            End With

            MyConnection.Open()
            ObjRet = CDbl(MyCommand.ExecuteNonQuery())

        Catch ex As Exception

        Finally
            MyConnection.Close()
        End Try

        Return ObjRet
    End Function

    ''' <summary>
    ''' Saves the grid exactly as ToolStripButton4 does, then writes it to a CSV file chosen by the
    ''' user.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        'Exportar Ficheiro CSV com LOGIN
        If DataGridViewX1.RowCount = 0 Then
            BrirobexComponents.MessageBox.Show("Listagem de inventário vazia.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        'Antes de Exportar vai gravar o inventário
        Dim Falhou As Boolean = False
        ' Delete-then-insert keeps one saved set per login; dropping the delete would append
        ' duplicate rows on each save.
        Apaga_Inventario_Anterior(Principal.lblUser.Text)
        For i = 0 To DataGridViewX1.RowCount - 1
            ' Cells 0 to 6 and 8 map in order to the insert parameters; cell 7, the row total, is
            ' not stored and is recomputed on reload.
            If CStr(Inserir_Inventario(DataGridViewX1.Rows(i).Cells(0).Value, DataGridViewX1.Rows(i).Cells(1).Value, DataGridViewX1.Rows(i).Cells(2).Value, DataGridViewX1.Rows(i).Cells(3).Value, DataGridViewX1.Rows(i).Cells(4).Value, DataGridViewX1.Rows(i).Cells(5).Value, DataGridViewX1.Rows(i).Cells(6).Value, Principal.lblUser.Text, DataGridViewX1.Rows(i).Cells(8).Value)) = "" Then Falhou = True
            'Actualiza o preço médio de cada das compras
            Actualiza_Preco_Compra_Medio(DataGridViewX1.Rows(i).Cells(1).Value.ToString(), DataGridViewX1.Rows(i).Cells(6).Value.ToString())
        Next
        ' Unlike the save button, a failed save only warns here and the export still goes ahead.
        If Falhou Then BrirobexComponents.MessageBox.Show("Erro ao gravar o inventário.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Dim Exportou As Boolean = False
        'CODIGO PARA GERAR O CSV

        Dim ficheiro As String = "Inventario.csv"
        SaveFileDialog1.FileName = ficheiro
        SaveFileDialog1.Filter = "csv files (*.csv)|*.csv|All files (*.*)|*.*"
        ' Cancelling the dialog skips the file, but the inventory has already been saved above.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ficheiro = SaveFileDialog1.FileName
            Dim objWriter As IO.StreamWriter = Nothing

            Try
                ' Creates a New file, writes the contents to the file, And then closes the file.
                objWriter = New IO.StreamWriter(ficheiro, False)

                ' The header names the nine fields in the same order as the grid columns,
                ' separated by semicolons.
                objWriter.WriteLine("ProductCategory;ProductCode;ProductDescription;ProductNumberCode;ClosingStockQuantity;UnitOfMeasure;UnitPrice;TotalPrice;PrecoVenda")

                For i = 0 To DataGridViewX1.RowCount - 1


                    objWriter.Write(DataGridViewX1.Rows(i).Cells(0).Value.ToString() & ";")
                    objWriter.Write(DataGridViewX1.Rows(i).Cells(1).Value.ToString() & ";")

                    ' The description is trimmed and passed through both cleaning functions before
                    ' it is cut to 60 characters.
                    Dim teste As String = retiraCaracteresEspeciais(Trim(DataGridViewX1.Rows(i).Cells(2).Value.ToString()))

                    teste = RCE2(teste)

                    ' The description is cut to 60 characters when it is longer.
                    If teste.Length > 60 Then teste = teste.Substring(0, 60)

                    ' When a double quote appears after the first character, quotes are doubled
                    ' and the field is wrapped in quotes, for example ab"c becomes "ab""c".
                    If teste.IndexOf(Chr(34)) > 0 Then
                        teste = teste.Replace(Chr(34), Chr(34) & Chr(34))
                        teste = Chr(34) & teste & Chr(34)
                    End If

                    objWriter.Write(teste & ";")

                    objWriter.Write(DataGridViewX1.Rows(i).Cells(3).Value.ToString() & ";")
                    Dim CELULA4 As String = DataGridViewX1.Rows(i).Cells(4).Value.ToString()
                    ' An empty quantity becomes "0" so CDbl does not fail on empty text.
                    If CELULA4.Length = 0 Then CELULA4 = 0
                    ' Quantity is rounded to 2 decimals and written with a comma decimal, for
                    ' example 3.456 becomes "3,46".
                    objWriter.Write(Math.Round(CDbl(CELULA4), 2, MidpointRounding.AwayFromZero).ToString.Replace(".", ",") & ";")

                    Dim aux As String = Trim(DataGridViewX1.Rows(i).Cells(5).Value.ToString())
                    ' A product with no unit of measure is written as "Un", and the warning box
                    ' appears once for each such row.
                    If aux.Length = 0 Then
                        aux = "Un"
                        BrirobexComponents.MessageBox.Show("Atenção, produto x sem unidade de medida na ficha de produto." & Chr(10) & Chr(13) & "Vai gerado ficheiro com a unidade : UN", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                    objWriter.Write(aux & ";")
                    objWriter.Write(DataGridViewX1.Rows(i).Cells(6).Value.ToString() & ";")
                    ' The total is recomputed from quantity and unit price without rounding, so it
                    ' can differ from the 3-decimal value shown after a fresh load.
                    objWriter.Write((DataGridViewX1.Rows(i).Cells(4).Value * DataGridViewX1.Rows(i).Cells(6).Value).ToString() & ";")

                    objWriter.WriteLine(DataGridViewX1.Rows(i).Cells(8).Value.ToString())
                Next

                objWriter.Close()
            Catch ex As Exception
                BrirobexComponents.MessageBox.Show("Erro ao gerar ficheiro de inventário.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Exportou set to True here means the export failed; it stops the Finally block
                ' from showing the success message.
                Exportou = True
            Finally
                If objWriter IsNot Nothing Then objWriter.Close()
                ' The success message appears only when no exception occurred while writing.
                If Exportou = False Then BrirobexComponents.MessageBox.Show("Ficheiro de inventário gerado com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Reloads the user's last saved inventory from TInventario, keeping the saved unit and sale
    ''' prices instead of looking them up again.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click

        'ABRIR ÚLTIMO INVENTÁRIO
        Label1.Visible = True
        Application.DoEvents()
        Dim TotalInventario As Double = 0
        Dim cs As String = My.Settings.BrirobexConnectionString
        Dim sc As New SqlClient.SqlConnection(cs)

        ' TotalPrice is again a 0.000 placeholder because row totals are not stored; the loop
        ' below recomputes them.
        Dim da As New SqlClient.SqlDataAdapter("SELECT  Productcategory, ProductCode, ProductDescription, ProductNumberCode, ClosingStockQuantity, UnitOfMeasure, UnitPrice, 0.000 as TotalPrice,PrecoVenda from TInventario where login = @Login order by ProductDescription", sc)
        da.SelectCommand.Parameters.AddWithValue("@Login", Principal.lblUser.Text)
        Dim ds As New DataSet
        da.Fill(ds, "TInventario")
        DataGridViewX1.DataSource = ds.Tables("TInventario")

        DataGridViewX1.Columns(1).Width = 150
        DataGridViewX1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridViewX1.Columns(3).Width = 150
        DataGridViewX1.Columns(4).Width = 130 'CLOSING STOCK
        DataGridViewX1.Columns(5).Width = 100
        DataGridViewX1.Columns(6).Width = 130 'UNIT PRICE
        DataGridViewX1.Columns(7).Width = 130 'TOTAL INVENTÁRIO
        DataGridViewX1.Columns(8).Width = 130 'PREÇO VENDA

        DataGridViewX1.Columns(0).ReadOnly = True
        DataGridViewX1.Columns(1).ReadOnly = True
        DataGridViewX1.Columns(2).ReadOnly = True
        DataGridViewX1.Columns(3).ReadOnly = True
        DataGridViewX1.Columns(4).ReadOnly = True
        DataGridViewX1.Columns(5).ReadOnly = True
        DataGridViewX1.Columns(6).ReadOnly = False
        DataGridViewX1.Columns(7).ReadOnly = True
        DataGridViewX1.Columns(8).ReadOnly = True

        DataGridViewX1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridViewX1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewX1.Columns(6).DefaultCellStyle.Format = "C3"
        DataGridViewX1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        For i = 0 To DataGridViewX1.RowCount - 1
            ' Totals here are not rounded, unlike the fresh load, and no orange colouring is
            ' applied.
            DataGridViewX1.Rows(i).Cells(7).Value = DataGridViewX1.Rows(i).Cells(4).Value * DataGridViewX1.Rows(i).Cells(6).Value
            TotalInventario += DataGridViewX1.Rows(i).Cells(7).Value
        Next
        txtTotal.Text = (Math.Round(TotalInventario, 2, MidpointRounding.AwayFromZero)).ToString("##,##,###.00 €")
        If txtTotal.Text = ",00 €" Then txtTotal.Text = "0,00 €"
        DataGridViewX1.Columns(7).DefaultCellStyle.Format = "C3"
        DataGridViewX1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewX1.Columns(8).DefaultCellStyle.Format = "C3"
        DataGridViewX1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Label1.Visible = False
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Saves the grid as the user's inventory: delete all saved rows, insert each grid row, and
    ''' update each product's average purchase price.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        'Gravar Inventário
        Dim Falhou As Boolean = False
        Apaga_Inventario_Anterior(Principal.lblUser.Text)
        For i = 0 To DataGridViewX1.RowCount - 1
            If CStr(Inserir_Inventario(DataGridViewX1.Rows(i).Cells(0).Value, DataGridViewX1.Rows(i).Cells(1).Value, DataGridViewX1.Rows(i).Cells(2).Value, DataGridViewX1.Rows(i).Cells(3).Value, DataGridViewX1.Rows(i).Cells(4).Value, DataGridViewX1.Rows(i).Cells(5).Value, DataGridViewX1.Rows(i).Cells(6).Value, Principal.lblUser.Text, DataGridViewX1.Rows(i).Cells(8).Value)) = "" Then Falhou = True
            'Actualiza o preço médio de cada das compras
            Actualiza_Preco_Compra_Medio(DataGridViewX1.Rows(i).Cells(1).Value.ToString(), DataGridViewX1.Rows(i).Cells(6).Value.ToString())
        Next
        ' A single failed insert shows the warning and suppresses the success message, although
        ' the rows that did succeed remain saved.
        If Falhou Then
            BrirobexComponents.MessageBox.Show("Erro ao gravar o inventário.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        BrirobexComponents.MessageBox.Show("Alterações ao inventário gravadas com sucesso.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' After any cell edit, recomputes every row total and the grand total.
    ''' </summary>
    Private Sub DataGridViewX1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewX1.CellEndEdit
        Dim TotalInventario As Double = 0

        ' An emptied cell, including a DBNull whose ToString is "", becomes 0 so the
        ' multiplication below does not fail.
        If DataGridViewX1.CurrentCell.Value.ToString() = "" Then
            DataGridViewX1.CurrentCell.Value = 0
        End If
        'Função para fazer o txtTotal
        For i = 0 To DataGridViewX1.RowCount - 1
            ' Every row is recalculated, not just the edited one, so the grand total always
            ' matches the grid.
            DataGridViewX1.Rows(i).Cells(7).Value = DataGridViewX1.Rows(i).Cells(4).Value * DataGridViewX1.Rows(i).Cells(6).Value
            TotalInventario += DataGridViewX1.Rows(i).Cells(7).Value
        Next
        txtTotal.Text = (Math.Round(TotalInventario, 2, MidpointRounding.AwayFromZero)).ToString("##,##,###.00 €")
        If txtTotal.Text = ",00 €" Then txtTotal.Text = "0,00 €"
    End Sub

    ''' <summary>
    ''' Holds the text box of the cell currently being edited; WithEvents lets the KeyPress handler
    ''' below attach to it.
    ''' </summary>
    Private WithEvents editingTextBox As TextBox

    ''' <summary>
    ''' TryCast leaves the field Nothing when the editing control is not a TextBox, so no key filter
    ''' applies then.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridViewX1.EditingControlShowing
        editingTextBox = TryCast(e.Control, TextBox)
    End Sub

    ''' <summary>
    ''' Clearing the field after the edit detaches the KeyPress handler from the text box.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewX1.CellEndEdit
        editingTextBox = Nothing
    End Sub

    ''' <summary>
    ''' Restricts typing in the edited cell to digits and a comma decimal separator.
    ''' </summary>
    Private Sub editingTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles editingTextBox.KeyPress
        ' Any key other than a digit, comma, dot or control key such as Backspace is discarded.
        If "0123456789,.".IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then e.Handled = True
        ' A typed dot is discarded and a comma is sent in its place, so decimals are always
        ' entered with a comma.
        If CStr(e.KeyChar) = "." Then e.Handled = True : SendKeys.Send(",")
    End Sub
End Class
