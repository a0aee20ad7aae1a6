Imports System.Data.SqlClient
Imports System.Security.Cryptography.X509Certificates
Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' Communicates the selected transport documents to the tax authority through its web service
''' (At.DocumentosTransporte, with the AT sub-user of CONFIGURACOES and the company's certificate),
''' and stores the AT code each accepted guide receives (GuiasAT.GravaCodigo). A refused guide keeps
''' no code and its reason is shown.
''' </summary>
Public Class GuiasAT_wbs
    Inherits GuiasAT

    ''' <summary>
    ''' The form reuses the GuiasAT list and grid. Only the save button is swapped for the
    ''' communicate button, so the selection and the final Actualiza call belong to the base form.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Text = "Comunicar Guias à AT"
        BtnGravar.Visible = False
        BtnComunicar.Visible = True
    End Sub

    Private Shared Function Tabela(ByVal cn As SqlConnection, ByVal sql As String, ByVal id As Long) As DataTable
        Dim da As New SqlDataAdapter(sql, cn)
        If sql.Contains("@Id") Then da.SelectCommand.Parameters.AddWithValue("@Id", id)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Each part goes through ToString, so a DBNull field becomes an empty string instead of
    ''' raising an error.
    ''' </summary>
    Private Shared Function Morada(ByVal detalhe As Object, ByVal cidade As Object, ByVal codPostal As Object, ByVal pais As Object) As At.AddressStructurePT
        Return New At.AddressStructurePT With {.Addressdetail = detalhe.ToString, .City = cidade.ToString, .PostalCode = codPostal.ToString, .Country = pais.ToString}
    End Function

    ''' <summary>The transport document of DOCUMENTO_CB (by Codigo_Auto), its lines and the company, as the service takes it.</summary>
    Public Shared Function Movimento(ByVal id As Long) As At.StockMovement
        Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
            ' Only the first EMPRESA row is used, and a null Country becomes 'PT'. An empty table
            ' makes Rows(0) throw, and the caller lists that as the guide's error.
            Dim emp As DataRow = Tabela(cn, "SELECT TOP 1 TaxRegistrationNumber, CompanyName, AddressDetail, City, PostalCode, ISNULL(Country, 'PT') AS Country FROM EMPRESA", id).Rows(0)
            ' The document's country names are turned into PAISES abbreviations. The destination
            ' country falls back to the customer's country, then to 'PT'. A Codigo_Auto with no
            ' header row makes Rows(0) throw.
            Dim doc As DataRow = Tabela(cn, "SELECT d.*, ISNULL((SELECT TOP 1 Abrv FROM PAISES WHERE Nome = d.Pais), 'PT') AS PaisAT, " &
                                            "ISNULL((SELECT TOP 1 Abrv FROM PAISES WHERE Nome = d.AddressTo_Country), ISNULL((SELECT TOP 1 Abrv FROM PAISES WHERE Nome = d.Pais), 'PT')) AS PaisDestinoAT " &
                                            "FROM DOCUMENTO_CB d WHERE d.Codigo_Auto = @Id", id).Rows(0)
            ' Lines are matched on DOCUMENTO_LN.Codigo, which holds the header's Codigo_Auto, and
            ' are kept in Linha order.
            Dim linhas As DataTable = Tabela(cn, "SELECT Descricao, Quantidade, UMedida, Preco_Unit FROM DOCUMENTO_LN WHERE Codigo = @Id ORDER BY Linha", id)
            Dim tipo As Integer = CInt(doc("Tipo_Doc"))
            ' The start is the load date without its time, or else the issue date as stored. A
            ' Hora_Carga that parses as a date then replaces the time of day, so "14:30" starts
            ' the movement at 14:30 of that day.
            Dim inicio As Date = If(IsDBNull(doc("Data_Carga")), CDate(doc("DataEmissao")), CDate(doc("Data_Carga")).Date)
            If IsDate(doc("Hora_Carga").ToString) Then inicio = inicio.Date.Add(CDate(doc("Hora_Carga").ToString).TimeOfDay)
            Dim cliente As At.AddressStructurePT = Morada(doc("Morada"), doc("Cidade"), doc("Cod_Postal"), doc("PaisAT"))
            ' Tipo_Doc 7 gives GR, 15 gives GA, 19 or 20 give GD, and any other type gives GT.
            ' Types 15 and 20 send the NIF as supplier tax ID and all others as customer tax ID.
            ' The origin is the load place, or else the company address, always with the company's
            ' city, postal code and country. The destination is the explicit AddressTo fields,
            ' then the unload place with the customer's city, then the customer address. A blank
            ' vehicle is sent as Nothing.
            Dim sm As New At.StockMovement With {
                .TaxRegistrationNumber = emp("TaxRegistrationNumber").ToString,
                .CompanyName = emp("CompanyName").ToString,
                .CompanyAddress = Morada(emp("AddressDetail"), emp("City"), emp("PostalCode"), emp("Country")),
                .DocumentNumber = doc("Codigo").ToString,
                .ATCUD = If(IsDBNull(doc("ATCUD")), Nothing, doc("ATCUD").ToString),
                .MovementStatus = At.MovementStatus.N,
                .MovementDate = CDate(doc("DataEmissao")).Date,
                .MovementType = If(tipo = 7, At.MovementType.GR, If(tipo = 15, At.MovementType.GA, If(tipo = 19 OrElse tipo = 20, At.MovementType.GD, At.MovementType.GT))),
                .Item = doc("NIF").ToString,
                .ItemElementName = If(tipo = 15 OrElse tipo = 20, At.ItemChoiceType.SupplierTaxID, At.ItemChoiceType.CustomerTaxID),
                .CustomerName = doc("Nome_Cliente").ToString,
                .CustomerAddress = cliente,
                .AddressFrom = Morada(If(doc("Local_Carga").ToString.Trim.Length > 0, doc("Local_Carga"), emp("AddressDetail")), emp("City"), emp("PostalCode"), emp("Country")),
                .AddressTo = If(doc("AddressTo_Detail").ToString.Trim.Length > 0,
                                Morada(doc("AddressTo_Detail"), doc("AddressTo_City"), doc("AddressTo_PostalCode"), doc("PaisDestinoAT")),
                                If(doc("Local_Descarga").ToString.Trim.Length > 0, Morada(doc("Local_Descarga"), doc("Cidade"), doc("Cod_Postal"), doc("PaisAT")), cliente)),
                .MovementStartTime = inicio,
                .VehicleID = If(doc("Viatura").ToString.Trim.Length > 0, doc("Viatura").ToString.Trim, Nothing)}
            ' Builds one At.Line per DOCUMENTO_LN row. A null quantity or price becomes 0 and a
            ' blank unit becomes "UN". A document with no lines gets an empty array.
            sm.Line = linhas.Rows.Cast(Of DataRow).Select(Function(l) New At.Line With {
                .ProductDescription = l("Descricao").ToString,
                .Quantity = If(IsDBNull(l("Quantidade")), 0D, CDec(l("Quantidade"))),
                .UnitOfMeasure = If(l("UMedida").ToString.Trim.Length > 0, l("UMedida").ToString.Trim, "UN"),
                .UnitPrice = If(IsDBNull(l("Preco_Unit")), 0D, CDec(l("Preco_Unit")))}).ToArray()
            Return sm
        End Using
    End Function

    ''' <summary>
    ''' Each selected row is sent on its own, so one refused or failing guide does not stop the
    ''' rest.
    ''' </summary>
    Private Sub BtnComunicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnComunicar.Click
        If DataGridView1.SelectedRows.Count = 0 Then
            MessageBox.Show("Seleccione as guias a comunicar!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim servico As At.DocumentosTransporte
        Try
            ' The company's certificate, as FrmSerial uses it, in the program's folder.
            Dim pasta As String = IO.Path.GetDirectoryName(New Uri(Reflection.Assembly.GetExecutingAssembly().CodeBase).LocalPath)
            ' The PFX password and the AT sub-user credentials come from Funcoes_Partilhadas. Any
            ' failure in loading the file or building the client stops the handler before any
            ' guide is sent.
            Dim certificado As New X509Certificate2(IO.Path.Combine(pasta, "999999990.pfx"), Funcoes_Partilhadas.GetPWDCertPFX)
            servico = New At.DocumentosTransporte(Funcoes_Partilhadas.GetSubUserAT, Funcoes_Partilhadas.GetSubUserATpwd, certificado)
        Catch ex As Exception
            MessageBox.Show("Erro ao ler o certificado da empresa!" & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' Gets exactly one "code : outcome" entry per selected guide, whether the guide was
        ' accepted, refused or raised an error.
        Dim resultado As New List(Of String)
        For Each linha As DataGridViewRow In DataGridView1.SelectedRows
            Dim codigo As String = linha.Cells("Codigo").Value.ToString
            Try
                ' The movement is built from the database by Codigo_Auto, not from the grid cells.
                ' The grid supplies only the key and the displayed code.
                Dim resposta As At.StockMovementResponse = servico.envioDocumentoTransporte(Movimento(CLng(linha.Cells("Codigo_Auto").Value)))
                ' Only the first status entry is read. A missing or empty status array counts as
                ' no answer.
                Dim estado As At.ResponseStatus = If(resposta.ResponseStatus Is Nothing OrElse resposta.ResponseStatus.Length = 0, Nothing, resposta.ResponseStatus(0))
                ' A guide counts as accepted only with return code "0" and a non-empty
                ' ATDocCodeID, and only then does GravaCodigo store the code. A "0" without an id
                ' is listed like a refusal.
                If estado IsNot Nothing AndAlso estado.ReturnCode = "0" AndAlso Not String.IsNullOrEmpty(resposta.ATDocCodeID) Then
                    GravaCodigo(CLng(linha.Cells("Codigo_Auto").Value), codigo, resposta.ATDocCodeID)
                    resultado.Add(codigo & " : " & resposta.ATDocCodeID)
                Else
                    resultado.Add(codigo & " : " & If(estado Is Nothing, "sem resposta", estado.ReturnCode & " - " & estado.ReturnMessage))
                End If
            Catch ex As Exception
                ' Errors from Movimento or from the service call are recorded for this guide only,
                ' and the loop moves on to the next one.
                resultado.Add(codigo & " : " & ex.Message)
            End Try
        Next
        ' Writes all outcomes as one log line, joined by " | ", before they are shown.
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & String.Join(" | ", resultado))
        MessageBox.Show(String.Join(vbCrLf, resultado), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Actualiza()
    End Sub

End Class
