' Holds more event handlers and database helpers for the document form: choosing how
' transport-guide codes are exchanged with the AT, copying a document, applying one VAT exemption
' to every line, guarding edits to documents already sent to the AT, keeping numeric text boxes
' valid, and exporting a packing list to Excel. Each helper opens its own SqlConnection from
' My.Settings, runs one command and shows a warning box on failure. The document is addressed two
' ways: CodigoTextBox2 holds the visible document code, and Codigo_AutoTextBox holds the internal
' key that DOCUMENTO_LN rows point to.
Imports System.Data.SqlClient
Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    Private Sub btnCodAT_Click(sender As Object, e As EventArgs) Handles btnCodAT.Click

        ' Each user action is logged as user, date, time, form title and a short description.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Importar Códigos AT para as guias ")

        ' The configuration flag picks the web-service form or the other form; on a read error the
        ' helper returns False, so the GuiasAT form opens.
        If Verifica_CGuias_wbs() = True Then
            Dim Form As New GuiasAT_wbs
            Form.ShowDialog()
        Else
            Dim Form As New GuiasAT
            Form.ShowDialog()
        End If

    End Sub

#Region "Verifica Forma de comunicação de guias À AT"

    ''' <summary>
    ''' Reads the CGUIASWBS column of the first row CONFIGURACOES returns and converts it to
    ''' Boolean.
    ''' </summary>
    Private Function Verifica_CGuias_wbs()

        Dim Conn As SqlConnection = Nothing
        Dim result As Boolean = False
        Dim BRIROBEXConnectionString = My.Settings.BrirobexConnectionString

        Try

            Conn = New SqlConnection(BRIROBEXConnectionString)

            Dim custCMD As New SqlCommand()
            custCMD.CommandType = CommandType.Text
            custCMD.CommandText = "SELECT CGUIASWBS FROM CONFIGURACOES"
            custCMD.Connection = Conn

            Conn.Open()
            result = CBool(custCMD.ExecuteScalar())

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar modo de comunicação de guias à AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Conn.Close()
        End Try
        Return result
    End Function

#End Region

    Private Sub CopiarDocumentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiarDocumentoToolStripMenuItem.Click
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Copiar Documento")

        ' Origin and destination types are both set to this document's type, so the copy keeps the
        ' same type.
        Principal.TpDocDestino = CInt(lblTipoDoc.Text)
        Principal.TpDocOrigem = CInt(lblTipoDoc.Text)

        ' Opens the export tree as a child form in "COPIA" mode for the current document code.
        Principal.AddChildFormArgs(GetType(Tree_Export_Doc), sender, New Object() {"COPIA", CodigoTextBox2.Text}, True, Nothing)

    End Sub

#Region "Retenção na fonte"

    Private Sub RIsencaoComboBox_TextChanged1(sender As Object, e As EventArgs) Handles RIsencaoComboBox.TextChanged

        ' Picking an exemption zeroes the VAT rate, but only while the document is not being
        ' emitted, executed or marked ready, and the text is not a single space.
        If EmitirCheckBox.Checked = False And ChkExecuting.Checked = False And ChkPronto.Checked = False AndAlso RIsencaoComboBox.Text <> " " Then
            Taxa_IvaTextBox.Text = "0"
        End If

    End Sub

    Private Sub btnIsencaoIva_Click(sender As Object, e As EventArgs) Handles btnRisenIva.Click

        If BrirobexComponents.MessageBox.Show("Vai aplicar o mesmo motivo de isenção de iva a todas as linhas do documento!" & vbNewLine & vbCr & "Deseja continuar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

            Exit Sub
        Else

            Dim Isencao As String = ""
            Dim CodIsencao As String = ""
            Dim Result As String = ""
            ' The dialog's selected grid cell is expected to read "code => mention", the same
            ' format as the combo items matched below.
            Dim Form As New RIsencoesDoc
            If Form.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Isencao = Form.DataGridView1.CurrentRow.Cells(0).Value.ToString

                ' Splitting on '=' turns "AB1 => Some text" into "AB1 " and "> Some text". Any
                ' extra '=' in the text gives more than two parts, and nothing is assigned.
                Dim is_result = Isencao.Split(New Char() {"="c})
                If is_result.Length = 2 Then
                    If is_result(0).Trim.Length <= 4 Then 'vai conter o codigo da isencao
                        ' Substring(1) drops the leading '>' left by the split, so CodIsencao gets
                        ' the mention text ("Some text") and Result gets the code ("AB1"). A left
                        ' part longer than four characters is not treated as a code.
                        CodIsencao = is_result(1).Trim.Substring(1).Trim
                        Result = is_result(0).Trim
                    End If
                End If

            End If
            Form.Dispose()

            ' Both values stay empty when the dialog is cancelled or the cell text does not parse,
            ' and then nothing is changed.
            If CodIsencao = "" AndAlso Result = "" Then
                Exit Sub
            End If

            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Atribuir isenção de iva a todas as linhas : " + CodigoTextBox2.Text)

            ' The update is keyed by the visible document code, while totals and line reloading
            ' use the internal key. The order matters: the lines are written first, then the
            ' totals are recomputed, then the grid is refreshed.
            Atribui_IVA_Valor_Zero(CodigoTextBox2.Text, CodIsencao, Result)
            Calcula_Totais_Documento(Codigo_AutoTextBox.Text, Cod_ClienteTextBox.Text)
            Carrega_Linhas(Codigo_AutoTextBox.Text)

            ' Reselects the combo item whose "Codigo => Mencao_Doc" text equals the chosen cell,
            ' so the header shows the same exemption that was applied to the lines.
            For Each row As DataRowView In RIsencaoComboBox.Items
                If Isencao.ToString.Equals(row("Codigo") & " => " & row("Mencao_Doc")) Then
                    RIsencaoComboBox.SelectedItem = row
                    Exit For
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Sets rate and VAT amount to zero on every line of the document and stores the exemption
    ''' mention and code on each of them.
    ''' </summary>
    Private Sub Atribui_IVA_Valor_Zero(ByVal CodDocZ As String, ByVal RIsencao As String, RIsencaoCode As String)

        Dim Conn As SqlConnection = Nothing
        Dim Flag_Selecao As String = String.Empty
        Dim BRIROBEXConnectionString = My.Settings.BrirobexConnectionString

        Try

            Conn = New SqlConnection(BRIROBEXConnectionString)

            Dim custCMD As New SqlCommand()
            custCMD.CommandType = CommandType.Text
            ' The subquery maps the visible document code in DOCUMENTO_CB to its CODIGO_AUTO,
            ' which is the key DOCUMENTO_LN lines use in CODIGO.
            custCMD.CommandText = "UPDATE DOCUMENTO_LN SET Taxa_Iva = 0, Valor_Iva = 0, RIsencao=@RIsencao, RIsencaoCode=@RIsencaoCode WHERE CODIGO = (SELECT CODIGO_AUTO FROM DOCUMENTO_CB WHERE CODIGO = @CodDoc)"
            custCMD.Parameters.AddWithValue("@RIsencao", RIsencao)
            custCMD.Parameters.AddWithValue("@RIsencaoCode", RIsencaoCode)
            custCMD.Parameters.AddWithValue("@CodDoc", CodDocZ)
            custCMD.Connection = Conn

            Conn.Open()

            Dim num_rows = CStr(custCMD.ExecuteNonQuery())

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao atribuir taxa de iva zero às linhas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Conn.Close()
        End Try
    End Sub

#End Region

#Region "Substitui Retorno"

    Private Sub Preco_M2TextBox_TextChanged(sender As Object, e As EventArgs) Handles Preco_M2TextBox.TextChanged
        ' Setting Text inside its own TextChanged raises the event again, but the new text is not
        ' empty, so it stops there. SelectAll lets the next keystroke replace the default.
        If Preco_M2TextBox.Text = "" Then
            Preco_M2TextBox.Text = "0,000"
            Preco_M2TextBox.SelectAll()
        End If
    End Sub

    Private Sub Taxa_IvaTextBox_TextChanged(sender As Object, e As EventArgs) Handles Taxa_IvaTextBox.TextChanged
        ' Same empty-to-default rule as the price box, with "0" as the default.
        If Taxa_IvaTextBox.Text = "" Then
            Taxa_IvaTextBox.Text = "0"
            Taxa_IvaTextBox.SelectAll()
        End If
    End Sub

#End Region

#Region "Verifica Se Documento foi enviado à AT"

    ''' <summary>
    ''' Reads SENTAT from DOCFINAL_CB. A missing row gives Nothing, which CBool turns into False. A
    ''' read error, including a DBNull value that CBool cannot convert, lands in the Catch and
    ''' returns True, so any failure is treated as already sent and blocks editing.
    ''' </summary>
    Private Function Verifica_Doc_Enviado_AT(ByVal CodDoc As String)

        Dim Conn As SqlConnection = Nothing
        Dim result As Boolean = True
        Dim BRIROBEXConnectionString = My.Settings.BrirobexConnectionString

        Try
            Conn = New SqlConnection(BRIROBEXConnectionString)

            Dim custCMD As New SqlCommand()
            custCMD.CommandType = CommandType.Text
            custCMD.CommandText = "SELECT SENTAT FROM DOCFINAL_CB WHERE CODIGO = @Codigo"
            custCMD.Parameters.AddWithValue("@Codigo", CodDoc)
            custCMD.Connection = Conn

            Conn.Open()
            result = CBool(custCMD.ExecuteScalar())

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar documento enviado à AT!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            result = True
        Finally
            Conn.Close()
        End Try

        Return result

    End Function

#End Region

    Private Sub AlterarDadosDeEnvioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlterarDadosDeEnvioToolStripMenuItem.Click

        ' Shipping data of a document already sent to the AT is locked before any unlock code is
        ' asked for.
        If Verifica_Doc_Enviado_AT(CodigoTextBox2.Text) = True Then
            BrirobexComponents.MessageBox.Show("Este documento já foi enviado à AT, não pode ser modificado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim Flag = String.Empty
        Dim objform As New Desbloqueia
        ' The unlock dialog's text is passed to Verifica_Sec_Code. Cancelling the dialog ends the
        ' action.
        If objform.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Flag = objform.TextBox1.Text
        Else
            Flag = String.Empty
            Exit Sub
        End If
        objform.Dispose()

        If Verifica_Sec_Code(Flag) Then

            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Alterar dados de envio de documento : " + CodigoTextBox2.Text)

            ' The address correction form works on the document code only.
            Dim Form = New Corrigir_Morada(CodigoTextBox2.Text)
            Form.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Unlike shipping data, observations can be changed after sending to the AT; only the unlock
    ''' code is checked.
    ''' </summary>
    Private Sub AlterarObservaçõesDocumentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlterarObservaçõesDocumentoToolStripMenuItem.Click

        Dim Flag = String.Empty
        Dim objform As New Desbloqueia
        If objform.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Flag = objform.TextBox1.Text
        Else
            Flag = String.Empty
            Exit Sub
        End If
        objform.Dispose()

        If Verifica_Sec_Code(Flag) Then

            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Alterar observações de documento : " + CodigoTextBox2.Text)

            ' Passes the current observations text so the dialog can start from it.
            Dim Form = New AltObsDoc(CodigoTextBox2.Text, ObservacoesTextBox.Text)
            Form.ShowDialog()

        End If

    End Sub

    Private Sub Percent_RetencaoTextbox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Percent_RetencaoTextbox.KeyPress
        ' Accepts only digits, '.', ',' and control keys such as Backspace. Every other key is
        ' swallowed.
        If Not (".,0123456789".IndexOf(e.KeyChar) <> -1) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

        ' A typed '.' is replaced by a ',' sent as a new keystroke, which passes the filter above,
        ' so the box always uses comma decimals.
        If e.KeyChar = "." Then
            e.Handled = True
            SendKeys.Send(",")
        End If
    End Sub

    Private Sub Percent_RetencaoTextbox_TextChanged(sender As Object, e As EventArgs) Handles Percent_RetencaoTextbox.TextChanged


        ' An emptied box falls back to "0,00" and is selected for overtyping.
        If Trim(Percent_RetencaoTextbox.Text) = "" Then
            Percent_RetencaoTextbox.Text = "0,00"
            Percent_RetencaoTextbox.SelectAll()
        End If

        ' Val reads a leading number with '.' as separator and stops at the first ','. "150,5"
        ' gives 150 and is capped to "100", while "100,5" gives 100 and is left as typed.
        If Val(Percent_RetencaoTextbox.Text) > 100 Then
            Percent_RetencaoTextbox.Text = "100"
            Percent_RetencaoTextbox.SelectAll()
        End If

    End Sub

    ''' <summary>
    ''' Reads FAZ_RETENCAO from the first EMPRESA row. A read error shows a warning and returns
    ''' False.
    ''' </summary>
    Private Function Verifica_Se_Empresa_Faz_Retencao()

        Dim Conn As SqlConnection = Nothing
        Dim result As Boolean = False
        Dim BRIROBEXConnectionString = My.Settings.BrirobexConnectionString

        Try
            Conn = New SqlConnection(BRIROBEXConnectionString)

            Dim custCMD As New SqlCommand()
            custCMD.CommandType = CommandType.Text
            custCMD.CommandText = "SELECT FAZ_RETENCAO FROM EMPRESA"
            custCMD.Connection = Conn

            Conn.Open()
            result = CBool(custCMD.ExecuteScalar())

        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao verificar se empresa pode fazer retenção na fonte!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            result = False
        Finally
            Conn.Close()
        End Try

        Return result

    End Function

    Private Sub ImportarExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportarExcelToolStripMenuItem.Click

        ' The import form is given the current document type.
        Dim IFCONF As New ImportExcel(TpDoc)

        If IFCONF.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' After a confirmed import, ToolStripButton2's click handler is run through
            ' PerformClick.
            ToolStripButton2.PerformClick()
        End If

    End Sub

    Private Sub AlterarVendedorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlterarVendedorToolStripMenuItem.Click

        ' Always refuses. The seller is never changed from this form.
        BrirobexComponents.MessageBox.Show("O vendedor não pode ser alterado neste formulário!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Exit Sub

    End Sub

    Private Sub GerarPackingListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GerarPackingListToolStripMenuItem.Click

        ' The wait cursor covers the two queries and the Excel filling and is reset at the end.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim BRIROBEXConnectionString = My.Settings.BrirobexConnectionString
        Dim Cn As New SqlConnection(BRIROBEXConnectionString)

        Dim sqldb1 As New SqlDataAdapter("SELECT * FROM documento_cb where codigo = @Codigo", Cn)
        sqldb1.SelectCommand.Parameters.AddWithValue("@Codigo", Me.CodigoTextBox2.Text)
        Dim dts1 As New DataSet
        ' Fill opens and closes the connection itself, so no explicit Open is needed.
        sqldb1.Fill(dts1, "DOCUMENTO_CB")

        ' The four extra columns come back as a single space on every line, so the sheet gets
        ' Volume and dimension columns with no data from the database.
        Dim sqldb2 As New SqlDataAdapter("SELECT *,' ' as Volume,' ' as Largura1,' ' as Altura1,' ' as Comprimento FROM DOCUMENTO_LN WHERE CODIGO = ( SELECT CODIGO_AUTO FROM documento_cb where codigo = @Codigo)", Cn)
        sqldb2.SelectCommand.Parameters.AddWithValue("@Codigo", Me.CodigoTextBox2.Text)
        Dim dts2 As New DataSet
        sqldb2.Fill(dts2, "DOCUMENTO_LN")

#Region "Excel Automation"

        Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application
        Dim ExcelWb = ExcelApp.Workbooks.Add
        Dim ExcelSheet = CType(ExcelApp.Sheets("Folha1"), Microsoft.Office.Interop.Excel.Worksheet)
        ' Excel is shown before filling, so the user sees the workbook build and keeps it open
        ' afterwards.
        ExcelApp.Visible = True

        Try
            With ExcelSheet

                .Cells(1, 1).value = "EMPRESA EXEMPLO, LDA"
                .Cells(2, 1).value = "Rua do Exemplo, 100"
                .Cells(3, 1).value = "Vila Exemplo, 1000-000"
                .Cells(4, 1).value = "Cidade Exemplo"
                .Cells(5, 1).value = "Portugal"
                .Cells(6, 1).value = "NIF: 000 000 000"

                ' Rows 1 to 6 form two blocks: columns A:B merged for the issuer lines and D:H
                ' merged for the customer lines, with column C between them for the document code
                ' and date.
                .Range("A1:B1").MergeCells = True
                .Range("A2:B2").MergeCells = True
                .Range("A3:B3").MergeCells = True
                .Range("A4:B4").MergeCells = True
                .Range("A5:B5").MergeCells = True
                .Range("A6:B6").MergeCells = True

                .Range("A1:H1").Font.Bold = True
                .Range("A2:H2").Font.Bold = True
                .Range("A3:H3").Font.Bold = True
                .Range("A4:H4").Font.Bold = True
                .Range("A5:H5").Font.Bold = True
                .Range("A6:H6").Font.Bold = True


                .Range("D1:H1").MergeCells = True
                .Range("D2:H2").MergeCells = True
                .Range("D3:H3").MergeCells = True
                .Range("D4:H4").MergeCells = True
                .Range("D5:H5").MergeCells = True
                .Range("D6:H6").MergeCells = True

                Dim Rw1 As DataRow
                ' The header query expects one row. With several rows the last one wins; with none
                ' the customer cells stay empty.
                For Each Rw1 In dts1.Tables("DOCUMENTO_CB").Rows

                    .Cells(3, 3).value = Rw1("Codigo").ToString()
                    ' Keeps only the first ten characters of the date's string form, which is the
                    ' date without the time.
                    .Cells(4, 3).value = Rw1("DataEmissao").ToString().Substring(0, 10)

                    .Cells(1, 4).value = Rw1("Nome").ToString()
                    .Cells(2, 4).value = Rw1("Morada").ToString()
                    .Cells(3, 4).value = Rw1("Localidade").ToString()
                    .Cells(4, 4).value = Rw1("Cod_Postal").ToString() & " " & Rw1("Cidade").ToString()
                    .Cells(5, 4).value = Rw1("Pais").ToString()

                Next

                .Range("C3:C3").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                .Range("C4:C4").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

                .Cells(8, 1).value = "Quantidade"
                .Cells(8, 2).value = "UMedida"
                .Cells(8, 3).value = "Descrição"
                .Cells(8, 4).value = "Volume"
                .Cells(8, 5).value = "Largura"
                .Cells(8, 6).value = "Altura"
                .Cells(8, 7).value = "Comprimento"

                ' Row 8 holds the column titles, so lines start at row 9 and go down one row per
                ' DOCUMENTO_LN record.
                Dim i As Integer = 9
                Dim Row As DataRow
                For Each Row In dts2.Tables("DOCUMENTO_LN").Rows

                    .Cells(i, 1).value = Row("Quantidade").ToString()
                    .Cells(i, 2).value = Row("UMedida").ToString()
                    .Cells(i, 3).value = Row("Descricao").ToString()
                    .Cells(i, 4).value = Row("Volume").ToString()
                    .Cells(i, 5).value = Row("Largura1").ToString()
                    .Cells(i, 6).value = Row("Altura1").ToString()
                    .Cells(i, 7).value = Row("Comprimento").ToString()

                    i += 1
                Next

            End With

            ' AutoFormat on one cell formats its whole current region. The empty row 7 keeps that
            ' region to the title row plus the lines, leaving the address block unformatted.
            ExcelApp.ActiveCell.Worksheet.Cells(8, 1).AutoFormat(Microsoft.Office.Interop.Excel.XlRangeAutoFormat.xlRangeAutoFormatList3)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Only the reference is dropped; the visible Excel window stays open for the user.
            ExcelApp = Nothing
        End Try

        Windows.Forms.Cursor.Current = Cursors.Default

#End Region

    End Sub

End Class
