' Manages the product and supplier-reference fields of the Documentos form. Carrega_Combo_Produtos
' loads both combos from the database, each with a blank row first. The key and text handlers
' filter typed characters and colour each combo by whether its text matches an entry.
' Vd1_Validated fills the description, stock and recent prices for the chosen product. For
' document types 14 and 23 it also links the product to the supplier code held in
' Cod_ClienteTextBox, prompting for a new link when none exists, then reloads the combos and runs
' itself again; every failure shows a message and clicks ToolStripButton5.
Imports System.Data.SqlClient

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    Private Sub PrecoManualCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrecoManualCheckBox.CheckedChanged
        ' The read-only state of the price box changes only while NewReg or EditReg is set; in any
        ' other mode ticking the box leaves the box as it was.
        If (NewReg) Or (EditReg) Then
            If PrecoManualCheckBox.Checked Then
                Preco_M2TextBox.ReadOnly = False

            Else
                Preco_M2TextBox.ReadOnly = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts only letters and control keys, so digits and punctuation are swallowed, and turns
    ''' lowercase letters into uppercase; for example a typed 'a' arrives as 'A' and a typed '5' is
    ''' dropped.
    ''' </summary>
    Private Sub InstalacaoComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not Char.IsLetter(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If Char.IsLower(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when both combos were filled; an empty document type returns False at once
    ''' and leaves both combos unchanged.
    ''' </summary>
    Private Function Carrega_Combo_Produtos() As Boolean
        Dim StrConnString As String = My.Settings.BrirobexConnectionString
        Dim oConn As New SqlConnection(StrConnString)
        'preenche a combo de produtos
#Region " Preenche a combo de produtos "

        If Tipo_DocTextBox.Text.Trim.Length = 0 Then
            Return False
        End If
        ' A document type that is not a valid integer makes CInt throw inside this Try, so it ends
        ' in the warning message and a False result rather than an unhandled error.
        Try
            Dim Da_New As SqlClient.SqlDataAdapter = Nothing

            ' Document types listed in TipoDocumentosCliente get a narrower list that leaves out
            ' the FSE and AFT codes and products whose TipoInventario is 'F'; all other types see
            ' every visible product.
            If Model.DocumentoCbTable.TipoDocumentosCliente.ToArray.Contains(CInt(Tipo_DocTextBox.Text)) Then
                ' The UNION ALL adds a row with NULL code and description, and SQL Server sorts
                ' NULLs first in ascending order, so the blank row ends up at index 0;
                ' Vd1_Validated relies on this when it treats index 0 as "no product".
                Da_New = New SqlClient.SqlDataAdapter("SELECT NULL AS CODIGO, " & _
                                                        "NULL AS DESCRICAO UNION ALL SELECT DISTINCT CODIGO, DESCRICAO " & _
                                                        "FROM PRODUTOS where visivel = 1 AND Codigo NOT IN ('FSE', 'AFT') AND TipoInventario <> 'F' ORDER BY DESCRICAO", oConn)
            Else
                Da_New = New SqlClient.SqlDataAdapter("SELECT NULL AS CODIGO, " & _
                                                     "NULL AS DESCRICAO UNION ALL SELECT DISTINCT CODIGO, DESCRICAO " & _
                                                     "FROM PRODUTOS where visivel = 1 ORDER BY DESCRICAO", oConn)

            End If
            Dim DS_New As New DataSet
            Da_New.Fill(DS_New, "PRODUTOS")
            'Produto
            Vd1.DataSource = DS_New.Tables("PRODUTOS")

            ' VDescricaoProd decides whether the combo shows codes or descriptions, while the
            ' value member stays CODIGO either way, which is why later code reads SelectedValue to
            ' get the code when descriptions are shown.
            If My.Settings.VDescricaoProd = False Then
                Vd1.DisplayMember = "CODIGO"
            Else
                Vd1.DisplayMember = "DESCRICAO"
            End If


            Vd1.ValueMember = "CODIGO"
            ' Clearing the selection after binding means a reload never leaves a product picked,
            ' so callers must select one again afterwards.
            Vd1.SelectedIndex = -1

            'Referencia Fornecedor
            Dim DaRefForn As New SqlClient.SqlDataAdapter("SELECT NULL AS REF_FORN " & _
                                                                "UNION ALL SELECT DISTINCT REF_FORN " & _
                                                                "FROM PRODUTOS_FORNECEDORES " & _
                                                                "WHERE REF_FORN IS NOT NULL AND  " & _
                                                                "CODFORNECEDOR = @CodFornecedor " & _
                                                                "ORDER BY REF_FORN", oConn)
            ' The reference list is filtered by the code in the customer field, so it has to be
            ' reloaded whenever that code changes or a new link is saved.
            DaRefForn.SelectCommand.Parameters.AddWithValue("@CodFornecedor", Cod_ClienteTextBox.Text)
            Dim DSRefForn As New DataSet
            DaRefForn.Fill(DSRefForn, "PRODUTOS_FORNECEDORES")
            cboRefForn.DataSource = DSRefForn.Tables("PRODUTOS_FORNECEDORES")
            cboRefForn.DisplayMember = "REF_FORN"
            cboRefForn.ValueMember = "REF_FORN"

            Return True
        Catch ex As System.Exception
            BrirobexComponents.MessageBox.Show("Erro ao carregar produtos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
#End Region
    End Function

    ''' <summary>
    ''' Runs the base-price check before moving focus to the reference box, so the price fields are
    ''' filled before the user reaches the next field.
    ''' </summary>
    Private Sub VD1_VALIDA()
        Verifica_Preco_Base()
        ReferenciaTextBox.Focus()

    End Sub

    Private Sub Vd1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Vd1.TextChanged
        ' Colour rule: yellow while the text is empty, green when the trimmed text exactly matches
        ' an entry (FindStringExact ignores case), and pale red otherwise, for example "ABC" in a
        ' list holding "abc" turns green.
        Vd1.BackColor = Color.LightYellow

        If Vd1.Text.Trim.Length <> 0 Then
            If Vd1.FindStringExact(Vd1.Text.Trim) <> -1 Then
                Vd1.BackColor = Color.LightGreen
            Else
                Vd1.BackColor = Color.PaleVioletRed

            End If
        End If
    End Sub

    Private Sub Vd1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Vd1.KeyPress
        ' Allowed set: space, Latin letters including Ç/ç, the digits and the symbols . - + /; a
        ' typed '*' is swallowed.
        Dim caracteresvalidos As String = " ABCÇDEFGHIJKLMNOPQRSTUVWXYZabcçdefghijklmnopqrstuvwxyz.-+/0123456789"
        If caracteresvalidos.IndexOf(e.KeyChar) = -1 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        ' The uppercase conversion runs even for swallowed keys; ToUpper turns 'ç' into 'Ç', so
        ' the stored text stays uppercase.
        e.KeyChar = Char.ToUpper(e.KeyChar)

    End Sub

    Private Sub Vd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Vd1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The three free-article codes from settings move focus to the description box, whose
            ' text is selected for overtyping, because only those articles get an editable
            ' description further down in Vd1_Validated.
            If Vd1.Text.Trim = My.Settings.ArtigoLivre Or Vd1.Text.Trim = My.Settings.ArtigoFSE Or Vd1.Text.Trim = My.Settings.ArtigoAFT Then
                DescricaoTextBox1.Focus()
                DescricaoTextBox1.SelectAll()
            Else
                ReferenciaTextBox.Focus()

            End If
        End If
    End Sub

    Private Sub Vd1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Vd1.Validated
        LblPreviousPrices.Text = String.Empty

        ' Index 0 is the blank row loaded first, so both "nothing selected" (-1) and the blank row
        ' clear the price, base price and description fields and reset the unit to "Un".
        If Vd1.SelectedIndex <= 0 Or Vd1.Text.Trim.Length = 0 Then
            Preco_M2TextBox.Text = String.Empty
            PrecoBaseTextBox.Text = String.Empty
            UMedidaTextBox.Text = "Un"
            DescricaoTextBox1.Text = String.Empty
            ' The reference combo can have no items when it has never been loaded, and setting
            ' index 0 would then throw; the empty Catch lets the reset go on in that case.
            Try
                cboRefForn.SelectedIndex = 0
            Catch ex As Exception
            End Try
            cboRefForn.Text = String.Empty

        Else
            Verifica_Preco_Base()
#Region " Existe produto, auto-associar ao fornecedor "
            ' A price of "-1" after Verifica_Preco_Base zeroes both price boxes and stops here,
            ' before the description lookup and the supplier link.
            If Preco_M2TextBox.Text.Trim = "-1" Then
                Preco_M2TextBox.Text = "0"
                PrecoBaseTextBox.Text = "0"
                ToolStripButton5.PerformClick()
                Return
            End If
            If My.Settings.VDescricaoProd = False Then
                DescricaoTextBox1.Text = Get_Descricao_Produto(Vd1.Text.Trim())
            Else
                DescricaoTextBox1.Text = Vd1.Text.Trim
            End If
            ' An empty description after the lookup is treated as an unknown product and stops
            ' validation before the product record is loaded.
            If DescricaoTextBox1.Text.Trim = String.Empty Then

                BrirobexComponents.MessageBox.Show("Erro ao obter descrição do produto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ToolStripButton5.PerformClick()
                Return
            End If
            ' With descriptions shown, the product code is the selected value, not the text.
            Dim codProd As String = If(My.Settings.VDescricaoProd, CStr(Vd1.SelectedValue).Trim(), Vd1.Text.Trim())
            Dim g As New Model.ProdutosTable(_modelContext, Nothing, codProd)
            ' The product record g supplies TipoInventario, Cod_Auto, Codigo and the stock figures
            ' used below, so nothing continues if Refresh fails.
            If Not g.Refresh() Then
                BrirobexComponents.MessageBox.Show("erro ao obter produto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ToolStripButton5.PerformClick()
                Return
            End If

            Select Case Tipo_DocTextBox.Text
                ' The supplier-link logic runs only for these two document-type strings; every
                ' other type goes straight to the description and stock step.
                Case "14", "23"


                    ' The reference is reset first so it never keeps a value from the previously
                    ' chosen product.
                    cboRefForn.SelectedIndex = 0
                    cboRefForn.Text = String.Empty

                    If IsNothing(Vd1.SelectedItem) OrElse Not (Vd1.SelectedItem.ToString.Trim = My.Settings.ArtigoLivre Or Vd1.SelectedItem.ToString.Trim = My.Settings.ArtigoFSE Or Vd1.SelectedItem.ToString.Trim = My.Settings.ArtigoAFT) Then
                        If codProd <> My.Settings.ArtigoLivre AndAlso codProd <> My.Settings.ArtigoFSE AndAlso codProd <> My.Settings.ArtigoAFT AndAlso g.TipoInventario <> "F" Then


                            ' Single quotes in both codes are doubled so the values stay inside
                            ' the SQL string literals. The count picks the case: -1 (the value
                            ' passed as the last argument) ends the check, more than 1 is refused
                            ' as ambiguous, 1 selects the existing reference, and 0 starts
                            ' creating a new link.
                            Dim c As Integer = CInt(Executa_Query_Retorna_Scalar_Integer("SELECT COUNT(*) FROM PRODUTOS_FORNECEDORES WHERE CODPRODUTO = '" & codProd.Replace("'", "''") & "' AND CODFORNECEDOR = '" & Cod_ClienteTextBox.Text.Replace("'", "''") & "'", "", "Erro ao verificar código de produto (contagem)!", -1))

                            If c = -1 Then
                                ToolStripButton5.PerformClick()
                                Return
                            ElseIf c > 1 Then
                                BrirobexComponents.MessageBox.Show("Erro ao verificar código de produto (contagem > 1)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                ToolStripButton5.PerformClick()
                                Return
                            ElseIf c = 1 Then
                                Dim s As String = Executa_Query_Retorna_Scalar_String("SELECT TOP(1) ISNULL(REF_FORN,'') AS REF_FORN FROM PRODUTOS_FORNECEDORES WHERE CODPRODUTO = '" & codProd.Replace("'", "''") & "' AND CODFORNECEDOR = '" & Cod_ClienteTextBox.Text.Replace("'", "''") & "'", "", "Erro ao verificar código de produto!", Nothing)

                                If IsNothing(s) Then

                                    ToolStripButton5.PerformClick()
                                    Return
                                End If
                                ' An existing link whose reference is NULL comes back as ''
                                ' through ISNULL, so it is reported here instead of selecting a
                                ' blank reference.
                                If s.Trim.Length = 0 Then
                                    BrirobexComponents.MessageBox.Show("Erro ao verificar código de produto (LENGTH=0)!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ToolStripButton5.PerformClick()
                                    Return
                                End If
                                Try

                                    ' SelectedValue matches on REF_FORN, which is the list's value
                                    ' member, and the text is then set as well so it shows even if
                                    ' no item was matched.
                                    cboRefForn.SelectedValue = s.Trim

                                Catch ex As Exception
                                    BrirobexComponents.MessageBox.Show("Erro ao selecionar referência de fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ToolStripButton5.PerformClick()
                                    Return

                                End Try
                                cboRefForn.Text = s.Trim
                            ElseIf c = 0 Then
                                Dim fo As New Model.FornecedoresTable(_modelContext, Nothing, Cod_ClienteTextBox.Text.Trim)
                                If Not fo.Refresh() Then
                                    BrirobexComponents.MessageBox.Show("erro ao obter fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ToolStripButton5.PerformClick()
                                    Return
                                End If
                                ' Cancelling the InputBox returns an empty string, so both
                                ' cancelling and clearing the default (the product code) end in
                                ' the "reference required" message.
                                Dim RefForn As String = InputBox("Introduza a referência de fornecedor", Application.ProductName, g.Codigo).Trim
                                If RefForn.Length = 0 Then
                                    BrirobexComponents.MessageBox.Show("referência de fornecedor necessária!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ToolStripButton5.PerformClick()
                                    Return
                                End If

                                Dim caracteresvalidos As String = " ABCÇDEFGHIJKLMNOPQRSTUVWXYZabcçdefghijklmnopqrstuvwxyz.-+/0123456789"
                                ' Uses the same character set as the key filter, checked before
                                ' uppercasing, so lowercase letters are accepted here and
                                ' converted afterwards.
                                For Each cc As Char In RefForn.ToCharArray
                                    If caracteresvalidos.IndexOf(cc) = -1 Then
                                        BrirobexComponents.MessageBox.Show("referência de fornecedor inválida!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                        ToolStripButton5.PerformClick()
                                        Return
                                    End If
                                Next
                                RefForn = RefForn.ToUpper()

                                Dim decsep As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                                ' Both ',' and '.' are turned into the current culture's decimal
                                ' separator, so "12,5" and "12.5" give the same text, for example
                                ' "12,5" under a ',' culture.
                                Dim prcstr As String = InputBox("Introduza o preço de compra", Application.ProductName, "0.00").Trim.Replace(",", decsep).Replace(".", decsep)

                                If prcstr.Length = 0 Then
                                    BrirobexComponents.MessageBox.Show("preço de compra necessário!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ToolStripButton5.PerformClick()
                                    Return
                                End If

                                If Not IsNumeric(prcstr) Then
                                    BrirobexComponents.MessageBox.Show("preço de compra inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ToolStripButton5.PerformClick()
                                    Return
                                End If

                                ' -1 marks "no valid price", so a conversion that throws (for
                                ' example overflow) leaves it at -1. A typed "-1" is rejected the
                                ' same way, while other negative values pass.
                                Dim prc As Decimal = -1
                                Try
                                    ' Rounds to three decimals with midpoints away from zero:
                                    ' "0.0005" becomes 0.001 and "12.3456" becomes 12.346.
                                    prc = Math.Round(CDec(prcstr), 3, MidpointRounding.AwayFromZero)
                                Catch ex As Exception
                                End Try
                                If prc = -1 Then
                                    BrirobexComponents.MessageBox.Show("preço de compra inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ToolStripButton5.PerformClick()
                                    Return
                                End If

                                ' The new link starts with zero stock and no price date or
                                ' document; only the purchase price typed above is stored.
                                Dim pf As New Model.ProdutosFornecedoresTable(_modelContext, Nothing, Nothing)
                                pf.Init()
                                pf.CodPrdAuto = g.Cod_Auto
                                pf.CodFornAuto = fo.Codigo
                                pf.CodProduto = g.Codigo
                                pf.CodFornecedor = CInt(fo.Codigo_Manual)
                                pf.NomeFornecedor = fo.Nome
                                pf.Ref_Forn = RefForn
                                pf.Stock = 0
                                pf.PrecoValor = prc
                                pf.PrecoData = Nothing
                                pf.PrecoDoc = Nothing
                                If pf.Save(Nothing) = False Then
                                    BrirobexComponents.MessageBox.Show("Erro ao associar produto a fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ToolStripButton5.PerformClick()
                                    Return
                                End If

                                ' Reloading makes the new reference appear in cboRefForn, whose
                                ' list is filtered by supplier, but it also clears the product
                                ' selection, which is why the product is selected again right
                                ' after.
                                If Not Carrega_Combo_Produtos() Then
                                    ToolStripButton5.PerformClick()
                                    Return
                                End If
                                Try
                                    Vd1.SelectedValue = g.Codigo
                                Catch ex As Exception
                                    BrirobexComponents.MessageBox.Show("Erro ao selecionar produto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ToolStripButton5.PerformClick()
                                    Return
                                End Try
                                ' When the combo shows codes, the text is set explicitly so that
                                ' the nested validation reads the code from Vd1.Text.
                                If Not My.Settings.VDescricaoProd Then Vd1.Text = g.Codigo
                                Try
                                    cboRefForn.SelectedValue = RefForn
                                Catch ex As Exception
                                    BrirobexComponents.MessageBox.Show("Erro ao selecionar referência de fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ToolStripButton5.PerformClick()
                                    Return
                                End Try
                                cboRefForn.Text = RefForn

                                ' Running the handler again now finds exactly one link (count 1)
                                ' and takes that path. When it returns, this call goes on to the
                                ' description, stock and price steps below, so those run a second
                                ' time.
                                Vd1_Validated(Nothing, Nothing)

                            End If

                        End If
                    End If
            End Select
#End Region

            ' Only the three free-article codes get an editable description, matching the focus
            ' choice in Vd1_KeyDown.
            If codProd = My.Settings.ArtigoLivre Or codProd = My.Settings.ArtigoFSE Or codProd = My.Settings.ArtigoAFT Then
                Me.DescricaoTextBox1.ReadOnly = False
            Else
                Me.DescricaoTextBox1.ReadOnly = True
            End If

            TxtExistencias.Text = CStr(g.Existencias.Value)
            TxtExisten_Dispon.Text = CStr(g.Existen_Dispon.Value)

            ' Previous prices are looked up only for the document types in TipoDocumentosCliente,
            ' using the customer field and the product code as parameters.
            If Model.DocumentoCbTable.TipoDocumentosCliente.Contains(CInt(Tipo_DocTextBox.Text)) Then
                ' Returns at most the three newest lines for this customer and product from
                ' documents of Tipo_Doc 1 with Emitir = 1 and InvoiceStatus other than 'A', with
                ' the unit price rounded to two decimals and the three discounts joined in
                ' parentheses.
                Dim SQL As String = "
			SELECT TOP(3) 
				dcb.Codigo AS 'DocumentCode', 
				--dln.Preco_Unit AS 'UnitPrice', 
				--CAST(ROUND(dln.Preco_Total / dln.Quantidade, 2) AS DECIMAL(18,2)) AS 'UnitPrice', 
                CAST(ROUND(dln.Preco_Unit, 2) AS DECIMAL(18,2)) AS 'UnitPrice', 
				'( ' + CAST(dln.Desconto_1 AS VARCHAR) + '; ' + CAST(dln.Desconto_2 AS VARCHAR) + '; ' + CAST(dln.Desconto_3 AS VARCHAR) + ' )' AS 'Discount123'
			FROM Documento_Ln dln
			LEFT OUTER JOIN Documento_Cb dcb ON dln.Codigo = dcb.Codigo_Auto
			WHERE 
				dcb.Tipo_Doc = 1 AND 
				dcb.Emitir = 1 AND 
				dcb.InvoiceStatus <> 'A' AND 
				dcb.Cod_Cliente = @Cod_Cliente AND 
				dln.Cod_Prod = @Cod_Prod
			ORDER BY DataEmissao DESC
        "
                Dim Params As New Dictionary(Of SqlClient.SqlParameter, Object)
                Dim SuccessLastPP As Boolean = False
                Params = New Dictionary(Of SqlClient.SqlParameter, Object)
                Params.Add(New SqlClient.SqlParameter("@Cod_Cliente", Data.SqlDbType.VarChar, 10), Cod_ClienteTextBox.Text.Trim)
                Params.Add(New SqlClient.SqlParameter("@Cod_Prod", Data.SqlDbType.VarChar, 30), g.Codigo)
                ' The success flag is read right after the call; on failure the label shows an
                ' error text instead of prices.
                Dim dtLastPP As DataTable = _modelContext.ExecuteReader(SQL, Params, SuccessLastPP)

                If Not SuccessLastPP Then
                    LblPreviousPrices.Text = "(erro ao obter últimos preços)"

                Else
                    If dtLastPP.Rows.Count = 0 Then
                        LblPreviousPrices.Text = "---"
                    Else
                        Dim LastPP(0 To 3) As Dictionary(Of String, String)
                        LastPP(0) = New Dictionary(Of String, String) From {{"DocumentCode", ""}, {"UnitPrice", ""}, {"Discount123", ""}}
                        LastPP(1) = New Dictionary(Of String, String) From {{"DocumentCode", ""}, {"UnitPrice", ""}, {"Discount123", ""}}
                        LastPP(2) = New Dictionary(Of String, String) From {{"DocumentCode", ""}, {"UnitPrice", ""}, {"Discount123", ""}}
                        If dtLastPP.Rows.Count > 0 Then
                            ' IsNothing does not catch DBNull, but DBNull.ToString gives an empty
                            ' string, so a NULL column shows as blank either way; a NULL discount
                            ' makes the whole joined SQL text NULL.
                            LastPP(0)("DocumentCode") = If(IsNothing(dtLastPP.Rows(0)("DocumentCode")), String.Empty, dtLastPP.Rows(0)("DocumentCode").ToString.Trim)
                            LastPP(0)("UnitPrice") = If(IsNothing(dtLastPP.Rows(0)("UnitPrice")), String.Empty, dtLastPP.Rows(0)("UnitPrice").ToString.Trim)
                            LastPP(0)("Discount123") = If(IsNothing(dtLastPP.Rows(0)("Discount123")), String.Empty, dtLastPP.Rows(0)("Discount123").ToString.Trim)
                            ' Each entry reads code, price and discounts, for example "D1: 12.50 €
                            ' - ( 10; 0; 0 )%", with the price formatted by the current culture.
                            LblPreviousPrices.Text = LastPP(0)("DocumentCode") + ": " + LastPP(0)("UnitPrice") + " € - " + LastPP(0)("Discount123") + "%"

                        End If
                        If dtLastPP.Rows.Count > 1 Then
                            LastPP(1)("DocumentCode") = If(IsNothing(dtLastPP.Rows(1)("DocumentCode")), String.Empty, dtLastPP.Rows(1)("DocumentCode").ToString.Trim)
                            LastPP(1)("UnitPrice") = If(IsNothing(dtLastPP.Rows(1)("UnitPrice")), String.Empty, dtLastPP.Rows(1)("UnitPrice").ToString.Trim)
                            LastPP(1)("Discount123") = If(IsNothing(dtLastPP.Rows(1)("Discount123")), String.Empty, dtLastPP.Rows(1)("Discount123").ToString.Trim)
                            ' Second and third entries are added after a "   |   " separator, so
                            ' up to three prices appear on one line, newest first.
                            LblPreviousPrices.Text &= "   |   " + LastPP(1)("DocumentCode") + ": " + LastPP(1)("UnitPrice") + " € - " + LastPP(1)("Discount123") + "%"
                        End If
                        If dtLastPP.Rows.Count > 2 Then
                            LastPP(2)("DocumentCode") = If(IsNothing(dtLastPP.Rows(2)("DocumentCode")), String.Empty, dtLastPP.Rows(2)("DocumentCode").ToString.Trim)
                            LastPP(2)("UnitPrice") = If(IsNothing(dtLastPP.Rows(2)("UnitPrice")), String.Empty, dtLastPP.Rows(2)("UnitPrice").ToString.Trim)
                            LastPP(2)("Discount123") = If(IsNothing(dtLastPP.Rows(2)("Discount123")), String.Empty, dtLastPP.Rows(2)("Discount123").ToString.Trim)
                            LblPreviousPrices.Text &= "   |   " + LastPP(2)("DocumentCode") + ": " + LastPP(2)("UnitPrice") + " € - " + LastPP(2)("Discount123") + "%"
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub cboRefForn_TextChanged(sender As System.Object, e As System.EventArgs) Handles cboRefForn.TextChanged
        ' Uses the same yellow, green and pale-red rule as the product combo, matched against the
        ' supplier references.
        cboRefForn.BackColor = Color.LightYellow

        If cboRefForn.Text.Trim.Length <> 0 Then
            If cboRefForn.FindStringExact(cboRefForn.Text.Trim) <> -1 Then
                cboRefForn.BackColor = Color.LightGreen
            Else
                cboRefForn.BackColor = Color.PaleVioletRed

            End If
        End If
    End Sub

    Private Sub cboRefForn_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cboRefForn.KeyPress
        ' Shares the product combo's character filter and uppercase conversion, so references
        ' accept the same characters as product codes.
        Vd1_KeyPress(sender, e)
    End Sub

    Private Sub cboRefForn_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles cboRefForn.KeyDown
        ' Vd1_KeyDown tests Vd1.Text, not the sender, so pressing Enter here moves focus based on
        ' the product code currently in Vd1.
        Vd1_KeyDown(sender, e)
    End Sub
End Class
