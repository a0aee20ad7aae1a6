Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO
Imports System.Xml

Partial Public Class frmSaft

    ''' <summary>
    ''' "Criar ficheiro": loads the period's data with the form's loaders (invoicing, or transport
    ''' documents not yet sent to the tax authority when RadioButton2 is chosen), asks where to save
    ''' and writes the SAF-T (PT) file in the structure of version 1.04_01.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The mode is read once and handed to both the loaders and Escreve_Saft, so the data
        ' loaded and the structure written always agree, even if the radio button changes while
        ' the save dialog is open.
        Dim guias As Boolean = RadioButton2.Checked
        ' Only the date parts are compared, so the same day with different times passes. The check
        ' runs before anything reaches the database, including the master-data updates below.
        If DtpFinal.Value.Date < DtpInicio.Value.Date Then
            BrirobexComponents.MessageBox.Show("A data final não pode ser anterior à data inicial!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            Cursor = Cursors.WaitCursor
            ' This runs before the loaders so that the rows they read already carry its defaults.
            ' For example, a UM_VENDA set to 4 lets that product pass the UMEDIDA join. Its own
            ' exceptions are swallowed, so loading continues even when only some updates were
            ' applied.
            Actualiza_Tipos_Produtos_NULL()
            If guias Then
                carregaDoDB_Clientes_Guias(True)
                carregaDoDB_Fornecedores_Guias()
                ' In transport mode the totals grid gets a single count-only row that the writer
                ' does not read. The section counts come from TotalLinhas and TotalQuantidades,
                ' which the next call fills.
                carregaDoDB_Val_Factur_Guias(True)
                carregaDoDB_Val_Factur_Cabec_Guias(True)
            Else
                carregaDoDB_Clientes(True)
                ' This binds the four-row totals table whose rows 0 to 3 are read by index when
                ' the SalesInvoices section is written.
                carregaDoDB_Val_Factur(True)
                carregaDoDB_Val_Factur_Cabec(True)
            End If
            ' Both modes finish by loading products and VAT types, because Escreve_Saft reads
            ' dgvProdutos and dgvTipo_Iva in either case.
            carregaDoDB_Produtos(True)
            carregaDoDB_Tipo_IVA(True)
        Catch ex As Exception
            ' An error in any loader ends the whole operation before the save dialog is shown. The
            ' Finally block still restores the cursor on this Exit Sub.
            BrirobexComponents.MessageBox.Show("Erro ao carregar os dados do ficheiro SAF-T!" & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try

        ' Cancelling leaves the grids loaded but writes no file and no log entry.
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            ' XmlWriter.Create makes the file at the chosen path, so a failure while writing
            ' leaves it with whatever was written up to that point.
            Escreve_Saft(SaveFileDialog1.FileName, guias)
        Catch ex As Exception
            BrirobexComponents.MessageBox.Show("Erro ao criar ficheiro SAF-T!" & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        ' The log entry is reached only after a successful write, because both error paths exit
        ' first.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - SAFT " & SaveFileDialog1.FileName)
        BrirobexComponents.MessageBox.Show("Ficheiro SAF-T criado com sucesso!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Escreve_Saft(ByVal ficheiro As String, ByVal guias As Boolean)
        ' The lines of every document are read first, so that each product they name is in the
        ' master files, which come before the documents in the file.
        Dim cabec As DataTable = CType(dgvFacturas_Cabec.DataSource, DataTable)
        ' linhas(i) holds the lines of cabec.Rows(i). The document loop pairs them by index, so
        ' both lists must stay in the same order.
        Dim linhas As New List(Of DataTable)
        ' A copy is used so that adding products named only on lines does not change the table
        ' bound to dgvProdutos.
        Dim produtos As DataTable = CType(dgvProdutos.DataSource, DataTable).Copy()
        For Each doc As DataRow In cabec.Rows
            ' Each call binds dgvFacturas_Lin to a new DataTable, so the reference taken on the
            ' next line stays with this document and is not overwritten by the next call.
            carregaDoDB_Val_Factur_Ln(True, CStr(doc("Codigo")))
            Dim ln As DataTable = CType(dgvFacturas_Lin.DataSource, DataTable)
            linhas.Add(ln)
            For Each l As DataRow In ln.Rows
                Dim cod As String = Texto(l("Cod_Prod"))
                ' Quotes are doubled for the DataTable.Select filter, so the code A'1 gives Codigo
                ' = 'A''1'. Empty codes are skipped. The added values fill the first four columns
                ' by position, with P as the product type.
                If cod.Length > 0 AndAlso produtos.Select("Codigo = '" & cod.Replace("'", "''") & "'").Length = 0 Then
                    produtos.Rows.Add(cod, Texto(l("Descricao")), DBNull.Value, "P")
                End If
            Next
        Next

        ' UTF8Encoding(False) writes the file without a byte order mark.
        Dim cfg As New XmlWriterSettings With {.Indent = True, .Encoding = New Text.UTF8Encoding(False)}
        Using w As XmlWriter = XmlWriter.Create(ficheiro, cfg)
            w.WriteStartDocument()
            w.WriteStartElement("AuditFile", "urn:OECD:StandardAuditFile-Tax:PT_1.04_01")

            w.WriteStartElement("Header")
            ' A blank text box falls back to a default here and in the header fields that follow.
            El(w, "AuditFileVersion", If(AuditFileVersionTextBox.Text.Trim = "", "1.04_01", AuditFileVersionTextBox.Text.Trim))
            El(w, "CompanyID", CompanyIDTextBox.Text)
            El(w, "TaxRegistrationNumber", TaxRegistrationNumberTextBox.Text.Replace(" ", ""))
            ' Transport exports always write T, whatever the text box holds. Invoice exports
            ' default to F.
            El(w, "TaxAccountingBasis", If(guias, "T", If(TaxAccountingBasisTextBox.Text.Trim = "", "F", TaxAccountingBasisTextBox.Text.Trim)))
            El(w, "CompanyName", CompanyNameTextBox.Text)
            w.WriteStartElement("CompanyAddress")
            ElOpc(w, "BuildingNumber", BuildingNumberTextBox.Text)
            ElOpc(w, "StreetName", StreetNameTextBox.Text)
            El(w, "AddressDetail", If(AddressDetailTextBox.Text.Trim = "", CompanyAddressTextBox.Text, AddressDetailTextBox.Text))
            El(w, "City", CityTextBox.Text)
            El(w, "PostalCode", PostalCodeTextBox.Text)
            ElOpc(w, "Region", RegionTextBox.Text)
            El(w, "Country", If(CountryTextBox.Text.Trim = "", "PT", CountryTextBox.Text.Trim))
            w.WriteEndElement()
            ' The fiscal year is taken from the start date, so a range that spans two years
            ' reports the earlier year.
            El(w, "FiscalYear", DtpInicio.Value.Year.ToString)
            El(w, "StartDate", DtpInicio.Value.ToString("yyyy-MM-dd"))
            El(w, "EndDate", DtpFinal.Value.ToString("yyyy-MM-dd"))
            El(w, "CurrencyCode", "EUR")
            El(w, "DateCreated", Date.Today.ToString("yyyy-MM-dd"))
            El(w, "TaxEntity", If(TaxEntityTextBox.Text.Trim = "", "Global", TaxEntityTextBox.Text))
            ' The software producer's tax number and certificate are the ones the program uses with
            ' the tax authority's series service (FrmSerial).
            El(w, "ProductCompanyTaxID", "999999990")
            El(w, "SoftwareCertificateNumber", "666")
            El(w, "ProductID", If(ProductIDTextBox.Text.Trim = "", Application.ProductName & "/" & Application.CompanyName, ProductIDTextBox.Text))
            El(w, "ProductVersion", If(ProductVersionTextBox.Text.Trim = "", Application.ProductVersion, ProductVersionTextBox.Text))
            ElOpc(w, "HeaderComment", HeaderCommentTextBox.Text)
            ElOpc(w, "Telephone", TelephoneTextBox.Text)
            ElOpc(w, "Fax", FaxTextBox.Text)
            ElOpc(w, "Email", EmailTextBox.Text)
            ElOpc(w, "Website", WebsiteTextBox.Text)
            w.WriteEndElement()

            w.WriteStartElement("MasterFiles")
            ' Customers come from whichever customer loader ran for the chosen mode. Suppliers are
            ' written only in transport mode.
            For Each c As DataRow In CType(dgvClientes.DataSource, DataTable).Rows
                Entidade(w, "Customer", c, Texto(c("Nome_Cliente")))
            Next
            If guias Then
                For Each f As DataRow In CType(DGridFornecedores.DataSource, DataTable).Rows
                    Entidade(w, "Supplier", f, Texto(f("Nome")))
                Next
            End If
            For Each p As DataRow In produtos.Rows
                w.WriteStartElement("Product")
                ' A blank Tipo is written as P. This matches the P that
                ' Actualiza_Tipos_Produtos_NULL sets for null types.
                El(w, "ProductType", If(Texto(p("Tipo")) = "", "P", Texto(p("Tipo"))))
                El(w, "ProductCode", Texto(p("Codigo")))
                ElOpc(w, "ProductGroup", Texto(p("Categoria")))
                El(w, "ProductDescription", If(Texto(p("Descricao")) = "", Texto(p("Codigo")), Texto(p("Descricao"))))
                El(w, "ProductNumberCode", Texto(p("Codigo")))
                w.WriteEndElement()
            Next
            ' The same VAT table is kept in this variable so that Codigo_Taxa can look up each
            ' line's rate later.
            Dim iva As DataTable = CType(dgvTipo_Iva.DataSource, DataTable)
            w.WriteStartElement("TaxTable")
            For Each t As DataRow In iva.Rows
                w.WriteStartElement("TaxTableEntry")
                El(w, "TaxType", "IVA")
                El(w, "TaxCountryRegion", If(Texto(t("TaxCountryRegion")) = "", "PT", Texto(t("TaxCountryRegion"))))
                El(w, "TaxCode", If(Texto(t("Tipo")) = "", "NOR", Texto(t("Tipo"))))
                El(w, "Description", If(Texto(t("Descricao")) = "", Texto(t("Codigo")), Texto(t("Descricao"))))
                El(w, "TaxPercentage", Valor(t("Taxa")))
                w.WriteEndElement()
            Next
            w.WriteEndElement()
            w.WriteEndElement()

            w.WriteStartElement("SourceDocuments")
            Dim totais As DataTable = CType(dgvFacturas.DataSource, DataTable)
            If guias Then
                w.WriteStartElement("MovementOfGoods")
                El(w, "NumberOfMovementLines", TotalLinhas.ToString)
                ' The invariant culture keeps a dot as the decimal separator whatever the Windows
                ' regional settings are.
                El(w, "TotalQuantityIssued", TotalQuantidades.ToString("0.00", CultureInfo.InvariantCulture))
            Else
                ' The totals loader gives credit notes (row 0: the file's debit side) and invoices
                ' (row 1: its credit side) without cancelled documents, then both with any status.
                w.WriteStartElement("SalesInvoices")
                ' The entry count uses rows 2 and 3, which include every status, while the debit
                ' and credit totals use rows 0 and 1, which leave out status A. For example, three
                ' invoices with one of them at status A plus one credit note give four entries,
                ' but TotalCredit sums only two invoices.
                El(w, "NumberOfEntries", (CInt(totais.Rows(2)("Contador")) + CInt(totais.Rows(3)("Contador"))).ToString)
                El(w, "TotalDebit", Valor(totais.Rows(0)("ValorTotal")))
                El(w, "TotalCredit", Valor(totais.Rows(1)("ValorTotal")))
            End If

            For i As Integer = 0 To cabec.Rows.Count - 1
                Dim d As DataRow = cabec.Rows(i)
                ' A blank status is written as N.
                Dim estado As String = If(Texto(d("InvoiceStatus")) = "", "N", Texto(d("InvoiceStatus")))
                ' This reads the raw numeric copy of the column, because Tipo_Doc holds the letter
                ' code.
                Dim tipoNum As Integer = CInt(d("Tipo_Doc1"))
                ' The values on lines of types 11, 19, 20 and 34 go under DebitAmount, and those
                ' of every other type go under CreditAmount.
                Dim credito As Boolean = tipoNum = 11 OrElse tipoNum = 19 OrElse tipoNum = 34 OrElse tipoNum = 20
                w.WriteStartElement(If(guias, "StockMovement", "Invoice"))
                El(w, If(guias, "DocumentNumber", "InvoiceNo"), Texto(d("Codigo")))
                ' A blank ATCUD is written as 0, and so is a blank hash below.
                El(w, "ATCUD", If(Texto(d("ATCUD")) = "", "0", Texto(d("ATCUD"))))
                w.WriteStartElement("DocumentStatus")
                El(w, If(guias, "MovementStatus", "InvoiceStatus"), estado)
                ' Systemdate is the issue date again. When it is null, DataHora substitutes the
                ' current moment.
                El(w, If(guias, "MovementStatusDate", "InvoiceStatusDate"), DataHora(d("Systemdate")))
                El(w, "SourceID", Principal.lblUser.Text)
                El(w, "SourceBilling", "P")
                w.WriteEndElement()
                El(w, "Hash", If(Texto(d("hash")) = "", "0", Texto(d("hash"))))
                ElOpc(w, "HashControl", Texto(d("hashcontrol")))
                ' Mes comes from MONTH(DataEmissao), so a March document gives 3.
                El(w, "Period", Texto(d("Mes")))
                El(w, If(guias, "MovementDate", "InvoiceDate"), CDate(d("DataEmissao")).ToString("yyyy-MM-dd"))
                El(w, If(guias, "MovementType", "InvoiceType"), Texto(d("Tipo_Doc")))
                ' This block is written only for invoices. In transport mode, SourceID is written
                ' after the customer or supplier ID instead.
                If Not guias Then
                    w.WriteStartElement("SpecialRegimes")
                    El(w, "SelfBillingIndicator", "0")
                    El(w, "CashVATSchemeIndicator", "0")
                    El(w, "ThirdPartiesBillingIndicator", "0")
                    w.WriteEndElement()
                    El(w, "SourceID", Principal.lblUser.Text)
                End If
                El(w, "SystemEntryDate", DataHora(d("Systemdate")))
                ' In transport mode, types 15 and 20 put Cod_Cliente under SupplierID. Every other
                ' case puts it under CustomerID.
                El(w, If(guias AndAlso (tipoNum = 15 OrElse tipoNum = 20), "SupplierID", "CustomerID"), Texto(d("Cod_Cliente")))
                If guias Then
                    El(w, "SourceID", Principal.lblUser.Text)
                    ' The start is Data_Carga when present, else the issue date. A Hora_Carga of
                    ' 14:30 replaces the time with 14:30:00 on that day. An unparsable value keeps
                    ' the time already in the date.
                    Dim inicio As Date = If(IsDBNull(d("Data_Carga")), CDate(d("DataEmissao")), CDate(d("Data_Carga")))
                    Dim hora As TimeSpan
                    If TimeSpan.TryParse(Texto(d("Hora_Carga")), hora) Then inicio = inicio.Date.Add(hora)
                    El(w, "MovementStartTime", inicio.ToString("yyyy-MM-ddTHH:mm:ss"))
                End If

                ' Line numbers restart at 1 for each document and follow the order in which the
                ' line query returned the rows.
                Dim n As Integer = 0
                For Each l As DataRow In linhas(i).Rows
                    n += 1
                    ' A null rate counts as 0, which leads to the exemption reason below for
                    ' invoices.
                    Dim taxa As Decimal = If(IsDBNull(l("Taxa_Iva")), 0D, CDec(l("Taxa_Iva")))
                    w.WriteStartElement("Line")
                    El(w, "LineNumber", n.ToString)
                    El(w, "ProductCode", Texto(l("Cod_Prod")))
                    El(w, "ProductDescription", If(Texto(l("Descricao")) = "", Texto(l("Cod_Prod")), Texto(l("Descricao"))))
                    El(w, "Quantity", Valor(l("Quantidade")))
                    El(w, "UnitOfMeasure", Unidade(l))
                    El(w, "UnitPrice", Valor(l("Preco_M2")))
                    If Not guias Then El(w, "TaxPointDate", CDate(l("DataEmissao")).ToString("yyyy-MM-dd"))
                    El(w, "Description", If(Texto(l("Descri")) = "", Texto(l("Cod_Prod")), Texto(l("Descri"))))
                    El(w, If(credito, "DebitAmount", "CreditAmount"), Valor(l("Preco_Total")))
                    ' Invoice lines always get a Tax block. Transport lines get one only when
                    ' their rate is above 0.
                    If Not guias OrElse taxa > 0 Then
                        w.WriteStartElement("Tax")
                        El(w, "TaxType", "IVA")
                        El(w, "TaxCountryRegion", "PT")
                        El(w, "TaxCode", Codigo_Taxa(iva, taxa))
                        ' The rate is formatted with two decimals, so 23 becomes 23.00.
                        El(w, "TaxPercentage", taxa.ToString("0.00", CultureInfo.InvariantCulture))
                        w.WriteEndElement()
                    End If
                    If taxa = 0 AndAlso Not guias Then
                        Dim razao As String = Texto(l("RIsencao")).Trim
                        ' When the line has no reason, the customer's RISENCAO is looked up by
                        ' CODIGO_MANUAL, and Isento is used when that is blank too. Each such line
                        ' costs one query. Texto turns a Nothing result into an empty string.
                        If razao = "" Then razao = Texto(Get_Razao_Isencao(Texto(d("Cod_Cliente")))).Trim
                        El(w, "TaxExemptionReason", If(razao = "", "Isento", razao))
                    End If
                    ' A discount of 0, including the '0' that ISNULL gives, formats as 0.00 and is
                    ' then passed as empty, so ElOpc leaves the element out.
                    ElOpc(w, "SettlementAmount", If(Valor(l("Descontos")) = "0.00", "", Valor(l("Descontos"))))
                    w.WriteEndElement()
                Next

                ' The header's net value is ValorTotal, and the gross total is net plus tax, so
                ' 100 and 23 give 123.00. Total_Sem_Retencao is not used here.
                Dim imposto As Decimal = If(IsDBNull(d("ValorIva")), 0D, CDec(d("ValorIva")))
                Dim liquido As Decimal = If(IsDBNull(d("val_SEM_Iva")), 0D, CDec(d("val_SEM_Iva")))
                w.WriteStartElement("DocumentTotals")
                El(w, "TaxPayable", Valor(imposto))
                El(w, "NetTotal", Valor(liquido))
                El(w, "GrossTotal", Valor(imposto + liquido))
                w.WriteEndElement()
                ' Withholding is written only for invoices with a positive Valor_Retencao.
                If Not guias AndAlso Not IsDBNull(d("Valor_Retencao")) AndAlso CDec(d("Valor_Retencao")) > 0 Then
                    w.WriteStartElement("WithholdingTax")
                    El(w, "WithholdingTaxType", "IRS")
                    El(w, "WithholdingTaxAmount", Valor(d("Valor_Retencao")))
                    w.WriteEndElement()
                End If
                w.WriteEndElement()
            Next
            ' These close, in order, the SalesInvoices or MovementOfGoods section, then
            ' SourceDocuments, then AuditFile.
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
        End Using
    End Sub

    ''' <summary>A customer or supplier of the master files, from its CLIENTES/FORNECEDORES row.</summary>
    Private Sub Entidade(ByVal w As XmlWriter, ByVal tipo As String, ByVal r As DataRow, ByVal nome As String)
        ' The element names come from tipo, so a customer gets CustomerID and CustomerTaxID and a
        ' supplier gets SupplierID and SupplierTaxID.
        w.WriteStartElement(tipo)
        El(w, tipo & "ID", Texto(r("Codigo_Manual")))
        El(w, "AccountID", "Desconhecido")
        ' Spaces are removed, so 123 456 789 becomes 123456789. A NIF that is blank after this is
        ' written as Desconhecido.
        El(w, tipo & "TaxID", If(Texto(r("NIF")).Replace(" ", "") = "", "Desconhecido", Texto(r("NIF")).Replace(" ", "")))
        El(w, "CompanyName", If(nome = "", "Desconhecido", nome))
        w.WriteStartElement("BillingAddress")
        El(w, "AddressDetail", If(Texto(r("Morada")) = "", "Desconhecido", Texto(r("Morada"))))
        ' Localidade is preferred, then Cidade, then Desconhecido.
        El(w, "City", If(Texto(r("Localidade")) = "", If(Texto(r("Cidade")) = "", "Desconhecido", Texto(r("Cidade"))), Texto(r("Localidade"))))
        El(w, "PostalCode", If(Texto(r("Cod_Postal")) = "", "Desconhecido", Texto(r("Cod_Postal"))))
        El(w, "Country", Codigo_Pais(Texto(r("Pais"))))
        w.WriteEndElement()
        ElOpc(w, "Telephone", Texto(r("Telefone_1")))
        ElOpc(w, "Fax", Texto(r("Fax")))
        ElOpc(w, "Email", Texto(r("Email")))
        ElOpc(w, "Website", Texto(r("www")))
        ' Any value other than the text 1, including blank, is written as 0.
        El(w, "SelfBillingIndicator", If(Texto(r("SelfBillingIndicator")) = "1", "1", "0"))
        w.WriteEndElement()
    End Sub

    ''' <summary>The line's unit, else the product's sale unit (carregaDoDB_Val_VD_VT), else UN.</summary>
    Private Function Unidade(ByVal l As DataRow) As String
        If Texto(l("UMedida")).Trim <> "" Then Return Texto(l("UMedida")).Trim
        ' This rebinds dgvFacturas_Lin_VD_VT and runs one query for each line that has no unit.
        ' The product must pass both joins in that query to give a row.
        carregaDoDB_Val_VD_VT(True, Texto(l("Cod_Prod")))
        Dim t As DataTable = CType(dgvFacturas_Lin_VD_VT.DataSource, DataTable)
        If t.Rows.Count > 0 AndAlso Texto(t.Rows(0)("UM")).Trim <> "" Then Return Texto(t.Rows(0)("UM")).Trim
        Return "UN"
    End Function

    ''' <summary>The VAT table's code (NOR, INT, RED, ISE...) of the rate on a line.</summary>
    Private Function Codigo_Taxa(ByVal iva As DataTable, ByVal taxa As Decimal) As String
        For Each t As DataRow In iva.Rows
            ' The first row whose rate equals the line's rate and whose Tipo is not blank wins.
            ' Decimal equality treats 23 and 23.00 as the same value, and rows with a null Taxa
            ' are skipped.
            If Not IsDBNull(t("Taxa")) AndAlso CDec(t("Taxa")) = taxa AndAlso Texto(t("Tipo")) <> "" Then Return Texto(t("Tipo"))
        Next
        ' With no match, a rate of 0 gives ISE and any other rate gives NOR.
        Return If(taxa = 0, "ISE", "NOR")
    End Function

    ''' <summary>The ISO code of a country named as in PAISES; Portugal when empty.</summary>
    Private Function Codigo_Pais(ByVal nome As String) As String
        ' The comparison ignores case, so PORTUGAL also gives PT. A two-letter name is taken as an
        ' ISO code already, so es gives ES.
        If nome.Trim = "" OrElse nome.Trim.Equals("Portugal", StringComparison.OrdinalIgnoreCase) Then Return "PT"
        If nome.Trim.Length = 2 Then Return nome.Trim.ToUpper
        Try
            ' Any database error is swallowed. That case, like a missing or non-two-letter ISO
            ' value, ends in Desconhecido.
            Using cn As New SqlConnection(My.Settings.BrirobexConnectionString), cmd As New SqlCommand("SELECT ISO FROM PAISES WHERE Nome = @Nome", cn)
                cmd.Parameters.AddWithValue("@Nome", nome.Trim)
                cn.Open()
                Dim iso As String = Texto(cmd.ExecuteScalar())
                If iso.Trim.Length = 2 Then Return iso.Trim.ToUpper
            End Using
        Catch
        End Try
        Return "Desconhecido"
    End Function

    Private Shared Function Texto(ByVal v As Object) As String
        ' Nothing and DBNull both become an empty string, so the callers can test for blank values
        ' with a single comparison.
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        Return CStr(v)
    End Function

    Private Shared Function Valor(ByVal v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) OrElse Not IsNumeric(v) Then Return "0.00"
        ' Rounding is away from zero, so 2.345 gives 2.35 and -2.345 gives -2.35. The invariant
        ' culture keeps a dot as the decimal separator.
        Return Math.Round(CDec(v), 2, MidpointRounding.AwayFromZero).ToString("0.00", CultureInfo.InvariantCulture)
    End Function

    Private Shared Function DataHora(ByVal v As Object) As String
        ' A null date is replaced by the current moment, with the same format as stored dates.
        If v Is Nothing OrElse IsDBNull(v) Then Return Now.ToString("yyyy-MM-ddTHH:mm:ss")
        Return CDate(v).ToString("yyyy-MM-ddTHH:mm:ss")
    End Function

    Private Shared Sub El(ByVal w As XmlWriter, ByVal nome As String, ByVal valor As String)
        ' Every value is trimmed, and Nothing becomes an empty element rather than an omitted one.
        w.WriteElementString(nome, If(valor, "").Trim)
    End Sub

    ''' <summary>An element the structure leaves optional: written only when it has a value.</summary>
    Private Shared Sub ElOpc(ByVal w As XmlWriter, ByVal nome As String, ByVal valor As String)
        ' A value that is only spaces counts as empty, so the element is omitted.
        If Not String.IsNullOrEmpty(If(valor, "").Trim) Then El(w, nome, valor)
    End Sub

End Class
