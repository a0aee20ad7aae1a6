' Provides the data helpers of the Documentos form: the year list for a document type, the tree of
' lines for a document, a duplicate check on supplier documents, and writing an origin code into a
' document's last line. It also looks up or creates a client by NIF. Each helper opens its own
' SqlConnection from My.Settings.BrirobexConnectionString and runs a parameterised query. On an
' error it shows a message box and returns a fallback value instead of throwing. To create a
' client, Gerar_Novo_Codigo_Cliente proposes a code that Verifica_Novo_Codigo_Cliente reports as
' unused, and Criar_Novo_Cliente inserts the row and writes that code into Cod_ClienteTextBox.
Imports System
Imports System.Data.SqlClient
Imports System.IO.File
Imports System.Data
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports System.Text

Imports BrirobexComponents

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Funcoes"


    ''' <summary>
    ''' The date column is chosen from lblTipoDoc.Text, while the value filtered on comes from the
    ''' TipoDoc argument. Types in the first list group years by DATAEMISSAO and types in the second
    ''' by DATADOCFOR. Any other type leaves Sql_S empty, and the sub returns without touching the
    ''' combos.
    ''' </summary>
    Private Sub Preenche_cbo_Anos_Meses(ByVal TipoDoc As String)

        Dim Str As String = My.Settings.BrirobexConnectionString
        Dim Ligacao As New SqlConnection(Str)
        Dim Sql_S As String = String.Empty
        Select Case lblTipoDoc.Text
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                Sql_S = "SELECT DISTINCT YEAR(DATAEMISSAO) FROM DOCUMENTO_CB WHERE TIPO_DOC = @TipoDoc ORDER BY YEAR(DATAEMISSAO)"
            Case "14", "16", "17", "18", "21", "22", "24", "25"
                Sql_S = "SELECT DISTINCT YEAR(DATADOCFOR) FROM DOCUMENTO_CB WHERE TIPO_DOC = @TipoDoc ORDER BY YEAR(DATADOCFOR)"
        End Select

        If String.IsNullOrEmpty(Sql_S) Then Exit Sub

        Dim cmd As New SqlDataAdapter(Sql_S, Ligacao)
        cmd.SelectCommand.Parameters.AddWithValue("@TipoDoc", If(TipoDoc, String.Empty))
        Dim Ds As New DataSet

        ' The rows pass through the DGAnosMeses grid, and the loop below reads the years back from
        ' its first cell, so the grid must show the query's single column first.
        cmd.Fill(Ds, "DOCUMENTO_CB")
        DGAnosMeses.DataSource = Ds.Tables("DOCUMENTO_CB")
        ' "+" is added ahead of the years, so each year sits one index after its row number.
        cboAnos1.Items.Add("+")
        For i = 0 To DGAnosMeses.RowCount - 1
            cboAnos1.Items.Add(DGAnosMeses.Rows(i).Cells(0).Value.ToString)
        Next
        ' The query sorts years in ascending order, so the last item is the latest year. For
        ' example, rows for two years give three items, and index 2 picks the later year. With no
        ' rows, "+" is selected.
        cboAnos1.SelectedIndex = cboAnos1.Items.Count - 1
        ' Month n selects index n, so cboMeses1 needs at least thirteen items or December throws.
        cboMeses1.SelectedIndex = Today.Month
        TDocs.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Derives the document code from CodigoTextBox2 through GetCodigoAutoDocumento and shows it in
    ''' CodigoTextBox1. It then rebuilds AdvTree1 with one top-level node per DOCUMENTO_LN row for
    ''' that code.
    ''' </summary>
    Private Function Actualiza_Linhas()

        'Permitir Multipla Selecção
        AdvTree1.MultiSelect = True
        AdvTree1.DragDropEnabled = False

        ' Five named styles are registered on the tree on the first call and reused afterwards.
        ' The rows below use LinhaStyle for every cell.
        Dim LinhaStyle As ElementStyle = ObterEstilo("LinhaStyle")
        If LinhaStyle Is Nothing Then
        LinhaStyle = New ElementStyle()
        LinhaStyle.TextColor = Color.Black
        LinhaStyle.Font = New Font(AdvTree1.Font.FontFamily, 9.5)
        LinhaStyle.Name = "LinhaStyle"
        AdvTree1.Styles.Add(LinhaStyle)

        Dim VidrosStyle As New ElementStyle()
        VidrosStyle.TextColor = Color.DarkGreen
        VidrosStyle.Font = New Font(AdvTree1.Font.FontFamily, 9)
        VidrosStyle.Name = "VidrosStyle"
        AdvTree1.Styles.Add(VidrosStyle)

        Dim AgravaStyle As New ElementStyle()
        AgravaStyle.TextColor = Color.Red
        AgravaStyle.Font = New Font(AdvTree1.Font.FontFamily, 9)
        AgravaStyle.Name = "AgravaStyle"
        AdvTree1.Styles.Add(AgravaStyle)

        Dim AdicionaisStyle As New ElementStyle()
        AdicionaisStyle.TextColor = Color.Navy
        AdicionaisStyle.Font = New Font(AdvTree1.Font.FontFamily, 9)
        AdicionaisStyle.Name = "AdicionaisStyle"
        AdvTree1.Styles.Add(AdicionaisStyle)

        Dim TrabalhosStyle As New ElementStyle()
        TrabalhosStyle.TextColor = Color.Black
        TrabalhosStyle.Font = New Font(AdvTree1.Font.FontFamily, 9)
        TrabalhosStyle.Name = "TrabalhosStyle"
        AdvTree1.Styles.Add(TrabalhosStyle)
        End If

        Dim Codigo As String = CodigoTextBox2.Text
        Dim Novo_Codigo As String = GetCodigoAutoDocumento(Codigo)
        CodigoTextBox1.Text = Novo_Codigo

        ' BeginUpdate holds repainting while nodes are rebuilt. The matching EndUpdate sits in
        ' Finally, so the tree repaints again even when the query fails.
        AdvTree1.BeginUpdate()
        Try

            Dim Str As String = My.Settings.BrirobexConnectionString
            Dim Ligacao As New SqlConnection(Str)
            Dim cmd As New SqlDataAdapter("SELECT * FROM dbo.DOCUMENTO_LN where Codigo = @Codigo", Ligacao)
            cmd.SelectCommand.Parameters.AddWithValue("@Codigo", If(Novo_Codigo, String.Empty))
            Dim Ds As New DataSet

            cmd.Fill(Ds, "DOCUMENTO_LN")

            ' Nodes are cleared only after Fill succeeds, so a failed query leaves the previous
            ' lines on screen.
            AdvTree1.Nodes.Clear()

            For Each row As DataRow In Ds.Tables("DOCUMENTO_LN").Rows

                ' The cells are added in a fixed order that must match the tree's columns. The
                ' four money cells are the raw ToString of the column with "€ " in front, with no
                ' number formatting applied.
                Dim LinhaNode As New DevComponents.AdvTree.Node(row("Linha").ToString(), LinhaStyle)
                Dim SubNode As New DevComponents.AdvTree.Node
                LinhaNode.Cells.Add(New DevComponents.AdvTree.Cell(row("Imagem").ToString(), LinhaStyle))
                LinhaNode.Cells.Add(New DevComponents.AdvTree.Cell(row("Descricao").ToString(), LinhaStyle))
                LinhaNode.Cells.Add(New DevComponents.AdvTree.Cell(row("Quantidade").ToString(), LinhaStyle))
                LinhaNode.Cells.Add(New DevComponents.AdvTree.Cell("€ " & row("Preco_M2").ToString(), LinhaStyle))
                LinhaNode.Cells.Add(New DevComponents.AdvTree.Cell("€ " & row("Preco_Unit").ToString(), LinhaStyle))
                LinhaNode.Cells.Add(New DevComponents.AdvTree.Cell("€ " & row("Descontos").ToString(), LinhaStyle))
                LinhaNode.Cells.Add(New DevComponents.AdvTree.Cell("€ " & row("Preco_Total").ToString(), LinhaStyle))
                LinhaNode.Cells.Add(New DevComponents.AdvTree.Cell(row("Codigo_Auto").ToString(), LinhaStyle))
                LinhaNode.Cells.Add(New DevComponents.AdvTree.Cell(row("Cod_Prod").ToString(), LinhaStyle))
                LinhaNode.Cells.Add(New DevComponents.AdvTree.Cell(row("Ref_Forn").ToString(), LinhaStyle))
                AdvTree1.Nodes.Add(LinhaNode)
                ' The icon depends on TpProd, and any value outside these four leaves the node
                ' without an image.
                Select Case row("TpProd").ToString
                    Case "Serviço"
                        LinhaNode.Image = My.Resources.advancedsettings
                    Case "Livre"
                        LinhaNode.Image = My.Resources.livre1
                    Case "Produto"
                        LinhaNode.Image = My.Resources.exec1
                    Case "Deslocação"
                        LinhaNode.Image = My.Resources.Truck
                End Select

            Next

        Catch ex As Exception
            ' Any failure, including a missing column, ends up here. Nodes already added before
            ' the failure stay in the tree.
            MessageBox.Show("Erro ao carregar linhas do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            AdvTree1.EndUpdate()
        End Try

        ' Always returns 0. Errors while loading are reported with a message.
        Return 0

    End Function

    ''' <summary>
    ''' Performs a linear search of AdvTree1.Styles by Name. It returns the first match, or Nothing
    ''' when no style has that name; Actualiza_Linhas treats Nothing as the cue to register its
    ''' styles.
    ''' </summary>
    Private Function ObterEstilo(ByVal Nome As String) As ElementStyle
        For Each s As ElementStyle In AdvTree1.Styles
            If s.Name = Nome Then Return s
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a node whose text has the default style and whose single extra cell uses the style
    ''' passed in.
    ''' </summary>
    Private Function CreateChildNode(ByVal nodeText As String, ByVal subText As String, ByVal LinhaStyle As DevComponents.DotNetBar.ElementStyle) As DevComponents.AdvTree.Node
        Dim childNode As New DevComponents.AdvTree.Node(nodeText)
        childNode.Cells.Add(New DevComponents.AdvTree.Cell(subText, LinhaStyle))
        Return childNode
    End Function

    ''' <summary>
    ''' Counts DOCUMENTO_CB rows with the same supplier document number, Cod_Cliente, type and day.
    ''' A non-zero count means the document is already recorded. On an error it shows a message and
    ''' returns 0, which reads as "not found".
    ''' </summary>
    Private Function Verifica_Doc_Fornecedor(ByVal DocFor As String, ByVal CodFor As String, ByVal TDoc As String, ByVal DataDoc As String)

        Dim con As SqlConnection = Nothing
        Dim Cmd As SqlCommand
        Dim Result As Integer = 0
        Dim Str As String = My.Settings.BrirobexConnectionString

        Try
            con = New SqlConnection(Str)
            Cmd = New SqlCommand
            With Cmd
                .CommandType = CommandType.Text
                ' Both sides are turned into dd/mm/yyyy text (style 103), so the time of day is
                ' ignored. For example, a stored DataDocFor of 14:30 on some day matches @DataDoc
                ' for that same day written as dd/mm/yyyy. DataDoc must parse in that day-first
                ' format, or the query fails and the catch returns 0.
                .CommandText = "SELECT COUNT(*) FROM DOCUMENTO_CB WHERE CODDOCFOR = @DocFor and Cod_Cliente = @CodFor and Tipo_Doc = @TDoc and CONVERT(VARCHAR(10), DataDocFor, 103)  = convert(varchar(10),CONVERT (smalldatetime,@DataDoc,103),103)"
                .Parameters.AddWithValue("@DocFor", If(DocFor, String.Empty))
                .Parameters.AddWithValue("@CodFor", If(CodFor, String.Empty))
                .Parameters.AddWithValue("@TDoc", If(TDoc, String.Empty))
                .Parameters.AddWithValue("@DataDoc", If(DataDoc, String.Empty))
                .Connection = con
            End With
            con.Open()
            Result = Cmd.ExecuteScalar

        Catch ex As Exception

            MessageBox.Show("Erro ao verificar documento de fornecedor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Result = 0

        Finally
            con.Close()
        End Try

        Return Result

    End Function


    ''' <summary>
    ''' Writes CodDocumento into the column matching the form's TpDoc, on the DOCUMENTO_LN line with
    ''' the highest Codigo_Auto for document Linhas. It always returns 0, and errors are shown as a
    ''' message.
    ''' </summary>
    Private Function Actualiza_CodOrigem(ByVal CodDocumento As String, ByVal Linhas As String)

        Dim con As SqlConnection = Nothing
        Dim Cmd As SqlCommand
        Dim Str As String = My.Settings.BrirobexConnectionString
        Dim TpCod As String = String.Empty
        ' Several types share a column; for example, 1, 33 and 14 all write CodFT, and 8, 15 and
        ' 22 all write CodGT. A type outside this list leaves TpCod empty, and the UPDATE below
        ' then fails and goes to the catch.
        Select Case TpDoc
            Case 1, 33 ' FT - FATURA
                TpCod = "CodFT"
            Case 3 ' OP 
                TpCod = "CodOP"
            Case 4 ' OPM
                TpCod = "CodOPM"
            Case 5 ' OPNC
                TpCod = "CodOPNC"
            Case 6 ' OPMT
                TpCod = "CodOPMT"
            Case 7 ' GRM
                TpCod = "CodGRM"
            Case 8 ' GTI
                TpCod = "CodGT"
            Case 9 ' GTO
                TpCod = "CodGTO"
            Case 10 ' NTD 
                TpCod = "CodNTD"
            Case 11, 34 ' NTC 
                TpCod = "CodNTC"
            Case 12 ' ORC
                TpCod = "CodORC"
            Case 13 ' VND
                TpCod = "CodVND"
            Case 14 ' FT FORNECEDOR
                TpCod = "CodFT"
            Case 15 ' GT FORNECEDOR
                TpCod = "CodGT"
            Case 16 ' GRM FORNECEDOR
                TpCod = "CodGRM"
            Case 17 ' NT FORNECEDOR
                TpCod = "CodNTD"
            Case 18 ' NC FORNECEDOR
                TpCod = "CodNTC"
            Case 19 ' DC 
                TpCod = "CodDEV"
            Case 20 ' DC FORNECEDOR
                TpCod = "CodDEV"
            Case 21 ' EP FORNECEDOR
                TpCod = "CodEMP"
            Case 22 ' DP Forn
                TpCod = "CodGT"
            Case 23 ' ENC - ENCOMENDA
                TpCod = "CodENC"
            Case 24 ' ORCAMENTO
                TpCod = "CodVND"
            Case 25 ' ENCOMENDA CLIENTE
                TpCod = "Cod_NC"
            Case 28 ' NTC BCP
                TpCod = "CodNTB"
        End Select

        Try
            con = New SqlConnection(Str)
            Cmd = New SqlCommand
            With Cmd
                .CommandType = CommandType.Text
                ' A SQL parameter cannot name a column, so TpCod is spliced into the text; it only
                ' ever holds one of the literals above. The subquery yields one value,
                ' MAX(Codigo_Auto) for the document. A document with no lines gives NULL, the IN
                ' matches nothing, and zero rows change.
                .CommandText = "UPDATE DOCUMENTO_LN SET " & TpCod & " = @CodDocumento WHERE Codigo_Auto IN (SELECT TOP 1 MAX(CODIGO_AUTO) AS CODIGO_AUTO FROM DOCUMENTO_LN WHERE CODIGO = @Linhas ORDER BY CODIGO_AUTO DESC)"
                .Parameters.AddWithValue("@CodDocumento", If(CodDocumento, String.Empty))
                .Parameters.AddWithValue("@Linhas", If(Linhas, String.Empty))
                .Connection = con
            End With
            con.Open()
            Dim retValue As Integer
            retValue = Cmd.ExecuteNonQuery()

        Catch ex As Exception

            MessageBox.Show("Erro ao actualizar codigo de documento na linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            con.Close()
        End Try

        Return 0

    End Function


    ''' <summary>
    ''' The NIF is compared with spaces stripped on both sides, so "123 456 789" finds a client
    ''' stored as "123456789". No match gives Nothing. An error, including a Nothing NIF, gives an
    ''' empty string.
    ''' With several matches the first row SQL Server returns wins.
    ''' </summary>
    Private Function Get_Codigo_Cliente(ByVal Nif_Cli As String)

        Dim con As SqlConnection = Nothing
        Dim Cmd As SqlCommand
        Dim ID As String = String.Empty
        Dim Str As String = My.Settings.BrirobexConnectionString

        Try
            con = New SqlConnection(Str)
            Cmd = New SqlCommand
            With Cmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT codigo_manual FROM CLIENTES WHERE replace(NIF,' ','') = @Nif"
                .Parameters.AddWithValue("@Nif", Nif_Cli.Replace(" ", ""))
                .Connection = con
            End With
            con.Open()
            ID = Cmd.ExecuteScalar()

        Catch ex As Exception

            MessageBox.Show("Erro ao verificar codigo de cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ID = String.Empty

        Finally
            con.Close()
        End Try

        Return ID

    End Function

    ''' <summary>
    ''' Returns the number of clients whose NIF matches once spaces are removed, and 0 means the NIF
    ''' is new. On any error, including a Nothing NIF, it returns 1, so a failed check reads as
    ''' "client exists" rather than "create one".
    ''' </summary>
    Private Function Verifica_Novo_Cliente(ByVal Nif_Cli As String)

        Dim con As SqlConnection = Nothing
        Dim Cmd As SqlCommand
        Dim Resultado As Integer = 0
        Dim Str As String = My.Settings.BrirobexConnectionString

        Try
            con = New SqlConnection(Str)
            Cmd = New SqlCommand
            With Cmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT(*) FROM CLIENTES WHERE replace(NIF,' ','') = @Nif"
                .Parameters.AddWithValue("@Nif", Nif_Cli.Replace(" ", ""))
                .Connection = con
            End With
            con.Open()
            Resultado = Cmd.ExecuteScalar()
        Catch ex As Exception

            MessageBox.Show("Erro ao verificar se cliente existe!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Resultado = 1

        Finally
            con.Close()
        End Try
        Return Resultado

    End Function

    Private Sub Criar_Novo_Cliente()

        ' Gerar_Novo_Codigo_Cliente returns an empty string after showing its own message when it
        ' fails. In that case nothing is inserted and Cod_ClienteTextBox keeps its value.
        Dim Novo_Codigo As String = Gerar_Novo_Codigo_Cliente.ToString()
        If String.IsNullOrEmpty(Novo_Codigo) Then Exit Sub

        Dim Con As SqlConnection = Nothing
        Dim Cmd As SqlCommand
        Dim Str As String = My.Settings.BrirobexConnectionString
        Dim TipoIva As String
        Dim Tabela_Precos As String
        Dim Moeda As String
        Dim SelfBin As String
        Dim GrupoCli As String
        Dim Pagto As String
        Dim TipoClience As String
        Dim RegraIva As String
        Dim Criad, Minuto As String

        ' One connection and one SqlCommand serve all five statements. Only CommandText changes
        ' between lookups, and parameters are added only before the INSERT. Each lookup takes the
        ' first row returned; a lookup with no row gives Nothing, which the If(...) calls below
        ' turn into an empty string.
        Try
            Con = New SqlConnection(Str)
            Cmd = New SqlCommand
            'Definir Taxa de Iva
            With Cmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT CODIGO FROM TIPOS_IVA WHERE ACTIVO = 1"
                .Connection = Con
            End With
            Con.Open()
            TipoIva = Cmd.ExecuteScalar()

            With Cmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT ID FROM TBPRECOS_CB WHERE ACTIVA = 1"
                .Connection = Con
            End With
            Tabela_Precos = Cmd.ExecuteScalar()

            With Cmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT top 1 Codigo FROM GRUPOS_CLIENTES"
                .Connection = Con
            End With
            GrupoCli = Cmd.ExecuteScalar()

            With Cmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT Codigo FROM COND_PAGAMENTO WHERE DESCRICAO = 'Pronto Pagamento'"
                .Connection = Con
            End With
            Pagto = Cmd.ExecuteScalar()

            ' Only the minute is padded, so 9 h 5 min becomes "9:05". Day, month and hour are
            ' written without leading zeros.
            Minuto = DateTime.Now.Minute.ToString
            If Minuto.Length = 1 Then
                Minuto = "0" & Minuto
            End If
            ' Builds the creator stamp as the user shown on Principal's lblUser, then " : ", the
            ' date as d/m/yyyy, " - " and the time.
            Criad = (My.Forms.Principal.lblUser.Text + " : " + DateTime.Now.Date.Day().ToString + "/" + DateTime.Now.Date.Month().ToString + "/" + DateTime.Now.Date.Year().ToString + " - " + DateTime.Now.Hour().ToString + ":" + Minuto)

            With Cmd
                .CommandType = CommandType.Text
                ' The form's name goes into both Nome_cliente and Nome_Firma. Country, currency,
                ' active flag, client type, self-billing flag, exemption fields, all discounts and
                ' the credit limit are fixed values, and Data_Criacao comes from the server clock.
                .CommandText = "INSERT INTO CLIENTES " & _
               "(Codigo_Manual,Nome_cliente,Nome_Firma,Morada,Localidade,Cod_Postal,Nif,Tipo_Iva,Pais,Moeda,Tb_Precos,Criado_Por,Activo,Grupo_Clientes,Pagamento,Tipo_Cliente,selfbillingindicator,risencao,RIsencaoCode,Cidade,Desconto_1,Desconto_2,Desconto_3,DescVS,DescVD,DescVT,DescPC,DescVtp,Limite_Credito,Data_Criacao) " & _
               "VALUES (@Codigo,@Nome,@Nome,@Morada,@Localidade,@CodPostal,@Nif,@TipoIva,'Portugal','EUR',@TbPrecos,@CriadoPor,1,@GrupoCli,@Pagto,'2','0',' ','M17',@Cidade,0,0,0,0,0,0,0,0,0,(select getdate()))"
                .Parameters.AddWithValue("@Codigo", If(Novo_Codigo, String.Empty))
                .Parameters.AddWithValue("@Nome", NomeTextBox.Text)
                .Parameters.AddWithValue("@Morada", MoradaTextBox.Text)
                .Parameters.AddWithValue("@Localidade", LocalidadeTextBox.Text)
                .Parameters.AddWithValue("@CodPostal", Cod_PostalTextBox.Text)
                ' The NIF is stored without spaces, the same form Get_Codigo_Cliente and
                ' Verifica_Novo_Cliente compare against.
                .Parameters.AddWithValue("@Nif", NIFTextBox.Text.Replace(" ", ""))
                .Parameters.AddWithValue("@TipoIva", If(TipoIva, String.Empty))
                .Parameters.AddWithValue("@TbPrecos", If(Tabela_Precos, String.Empty))
                .Parameters.AddWithValue("@CriadoPor", If(Criad, String.Empty))
                .Parameters.AddWithValue("@GrupoCli", If(GrupoCli, String.Empty))
                .Parameters.AddWithValue("@Pagto", If(Pagto, String.Empty))
                .Parameters.AddWithValue("@Cidade", CidadeTextBox.Text)
                .Connection = Con
            End With
            Cmd.ExecuteNonQuery()
            ' The code reaches the form only after the INSERT succeeds.
            Cod_ClienteTextBox.Text = Novo_Codigo

        Catch ex As Exception
            MessageBox.Show("Erro ao criar novo cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Con.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Returns True when some client already has this Codigo_Manual. On an error Resultado stays 0
    ''' and the result is False, so the code counts as free and the search in
    ''' Gerar_Novo_Codigo_Cliente stops on it.
    ''' </summary>
    Private Function Verifica_Novo_Codigo_Cliente(ByVal Codigo As String)

        Dim Resultado As Integer = 0
        Dim Con As SqlConnection = Nothing
        Dim Str As String = My.Settings.BrirobexConnectionString

        Try
            Con = New SqlConnection(Str)
            Dim Cmd As New SqlCommand

            With Cmd
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT (*) FROM CLIENTES WHERE CODIGO_MANUAL = @Codigo"
                .Parameters.AddWithValue("@Codigo", If(Codigo, String.Empty))
                .Connection = Con
            End With

            Con.Open()
            Resultado = Cmd.ExecuteScalar()

        Catch ex As Exception
            MessageBox.Show("Erro ao verificar código do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Con.Close()
        End Try

        If Resultado = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns the next free numeric client code as text, or an empty string on error.
    ''' </summary>
    Private Function Gerar_Novo_Codigo_Cliente()

        Dim Codigo As String = String.Empty
        Dim Executa As Boolean = True
        Dim Con As SqlConnection = Nothing
        Dim Str As String = My.Settings.BrirobexConnectionString

        Try
            Con = New SqlConnection(Str)
            Dim Cmd As New SqlCommand
            With Cmd

                .CommandType = CommandType.Text
                ' Casting to INT orders codes numerically, so "10" ranks above "9". A
                ' Codigo_Manual that is not a whole number makes SQL Server raise a conversion
                ' error, and the catch returns an empty string.
                .CommandText = "SELECT TOP 1 CAST(CODIGO_MANUAL AS INT) AS CODIGO FROM CLIENTES ORDER BY CAST(CODIGO_MANUAL AS INT) DESC"
                .Connection = Con
            End With

            Con.Open()
            Codigo = Cmd.ExecuteScalar()
            ' An empty CLIENTES table gives Nothing, which becomes "0", so the first code issued
            ' is "1".
            If Codigo = Nothing Then
                Codigo = 0
            End If

            ' Strips every non-digit so that CLng below receives digits only.
            Dim r As New System.Text.RegularExpressions.Regex("[^\d]")
            Codigo = r.Replace(Codigo, "")

            ' Adds one to the highest code and stores it back as text. For example, a highest code
            ' of 41 proposes "42".
            Codigo = CLng(Codigo) + 1

            Executa = Verifica_Novo_Codigo_Cliente(Codigo)
            ' Keeps stepping by one until Verifica_Novo_Codigo_Cliente reports the code unused.
            ' For example, if 42 and 43 both exist, the result is "44".
            While Executa = True
                Codigo = CLng(Codigo) + 1
                Executa = Verifica_Novo_Codigo_Cliente(Codigo)
            End While

        Catch ex As Exception
            MessageBox.Show("Erro ao gerar código do cliente!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Codigo = String.Empty
        Finally
            Con.Close()
        End Try
        Return Codigo

    End Function

#End Region


End Class
