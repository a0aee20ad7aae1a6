Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Routines shared by the forms: audit log, one-value queries on the main database, company and
''' configuration lookups, the password obfuscation, text clean-up, NIF check and amounts in words.
''' </summary>
Public Module Funcoes_Partilhadas

#Region "Log"
    ''' <summary>
    ''' Appends the line the caller built ("user : date - time @ form - ACTION") to the day's file
    ''' in the Log folder beside the executable. A failed write returns False and never throws.
    ''' </summary>
    Public Function Escreve_Log(ByVal Mensagem As String) As Boolean
        Try
            Dim pasta As String = Path.Combine(Application.StartupPath, "Log")
            Directory.CreateDirectory(pasta)
            File.AppendAllText(Path.Combine(pasta, Now.ToString("yyyy-MM-dd") & ".log"), Mensagem & Environment.NewLine, Encoding.UTF8)
            Return True
        Catch
            Return False
        End Try
    End Function
#End Region

#Region "Consultas"
    ''' <summary>
    ''' Runs the SQL on the main database and returns the first column of the first row. A NULL
    ''' or missing row gives Nothing; a failure shows MsgErro (when given) and gives Nothing too.
    ''' </summary>
    Private Function Executa_Scalar(ByVal Sql As String, ByVal MsgErro As String, ByRef Sucesso As Boolean) As Object
        Dim conn As SqlConnection = Nothing
        Sucesso = False
        Try
            conn = New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmd As New SqlCommand(Sql, conn)
            conn.Open()
            Dim valor As Object = cmd.ExecuteScalar()
            Sucesso = True
            If IsDBNull(valor) Then Return Nothing
            Return valor
        Catch ex As Exception
            If Not String.IsNullOrEmpty(MsgErro) Then BrirobexComponents.MessageBox.Show(MsgErro, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        Finally
            If conn IsNot Nothing Then conn.Close()
        End Try
    End Function

    Public Function Executa_Query_Retorna_Scalar_String(ByVal Sql As String, ByVal MsgOK As String, ByVal MsgErro As String, ByVal ValorDefeito As String) As String
        Dim ok As Boolean
        Dim valor As Object = Executa_Scalar(Sql, MsgErro, ok)
        If Not ok OrElse valor Is Nothing Then Return ValorDefeito
        Return valor.ToString
    End Function

    Public Function Executa_Query_Retorna_Scalar_Integer(ByVal Sql As String, ByVal MsgOK As String, ByVal MsgErro As String, ByVal ValorDefeito As Integer) As Integer
        Dim ok As Boolean
        Dim valor As Object = Executa_Scalar(Sql, MsgErro, ok)
        If Not ok OrElse valor Is Nothing OrElse Not IsNumeric(valor) Then Return ValorDefeito
        Return CInt(valor)
    End Function

    Public Function Executa_Query_Retorna_Scalar_Boolean(ByVal Sql As String, ByVal MsgOK As String, ByVal MsgErro As String, ByVal ValorDefeito As Boolean) As Boolean
        Dim ok As Boolean
        Dim valor As Object = Executa_Scalar(Sql, MsgErro, ok)
        If Not ok OrElse valor Is Nothing Then Return ValorDefeito
        Try
            Return CBool(valor)
        Catch
            Return ValorDefeito
        End Try
    End Function

    ''' <summary>Same as Executa_Query_Retorna_Scalar_Boolean, with no message on failure.</summary>
    Public Function Executa_Query_Retorna_Scalar_Boolean_No_ErrorMsg(ByVal Sql As String, Optional ByVal MsgOK As String = "", Optional ByVal MsgErro As String = "", Optional ByVal ValorDefeito As Boolean = False) As Boolean
        Return Executa_Query_Retorna_Scalar_Boolean(Sql, MsgOK, String.Empty, ValorDefeito)
    End Function

    ''' <summary>Runs a statement with no result; shows MsgOK on success and MsgErro on failure.</summary>
    Public Sub Executa_Query_Sem_Retorno_Com_OK(ByVal Sql As String, ByVal MsgOK As String, ByVal MsgErro As String)
        Dim conn As SqlConnection = Nothing
        Try
            conn = New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmd As New SqlCommand(Sql, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
            If Not String.IsNullOrEmpty(MsgOK) Then BrirobexComponents.MessageBox.Show(MsgOK, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            If Not String.IsNullOrEmpty(MsgErro) Then BrirobexComponents.MessageBox.Show(MsgErro, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            If conn IsNot Nothing Then conn.Close()
        End Try
    End Sub
#End Region

#Region "Empresa e Configurações"
    ''' <summary>
    ''' Returns COMPANYNAME from the first row of EMPRESA. On any error it shows a warning and
    ''' returns an empty string.
    ''' </summary>
    Public Function Verifica_Empresa() As String
        Return Executa_Query_Retorna_Scalar_String("SELECT COMPANYNAME FROM EMPRESA", "", "Erro ao verificar empresa actual!", String.Empty)
    End Function

    ''' <summary>
    ''' The company's document image (IMAGEMEMPRESA.ImagemDoc), used as the report watermark.
    ''' Nothing when there is none or it cannot be read.
    ''' </summary>
    Public Function Get_Imagem_Doc() As System.Drawing.Image
        Dim conn As SqlConnection = Nothing
        Try
            conn = New SqlConnection(My.Settings.BrirobexConnectionString)
            Dim cmd As New SqlCommand("SELECT ImagemDoc FROM ImagemEmpresa WHERE Empresa = @empresa", conn)
            cmd.Parameters.AddWithValue("@empresa", Verifica_Empresa() & "")
            conn.Open()
            Dim dados As Object = cmd.ExecuteScalar()
            If dados Is Nothing OrElse IsDBNull(dados) Then Return Nothing
            Return New Bitmap(New MemoryStream(CType(dados, Byte())))
        Catch
            Return Nothing
        Finally
            If conn IsNot Nothing Then conn.Close()
        End Try
    End Function

    ''' <summary>Accounting package configured (CONFIGURACOES.Contabilidade); "ERRO" when unreadable.</summary>
    Public Function GetContabilidade() As String
        Return Executa_Query_Retorna_Scalar_String("SELECT CONTABILIDADE FROM CONFIGURACOES", "", "Erro ao verificar contabilidade!", "ERRO")
    End Function

    ''' <summary>Whether documents and entities are exported to the accounting package.</summary>
    Public Function GetExportaContabilidade() As Boolean
        Return Executa_Query_Retorna_Scalar_Boolean("SELECT LIGARCONTABILIDADE FROM CONFIGURACOES", "", "Erro ao verificar ligação à contabilidade!", False)
    End Function

    ''' <summary>Folder holding the product images (CONFIGURACOES.ImgProds).</summary>
    Public Function GetImgProds() As String
        Return Executa_Query_Retorna_Scalar_String("SELECT IMGPRODS FROM CONFIGURACOES", "", "Erro ao verificar pasta de imagens dos produtos!", String.Empty)
    End Function

    ''' <summary>Password of the company's .pfx certificate (CONFIGURACOES.pwdCertPFX).</summary>
    Public Function GetPWDCertPFX() As String
        Return Executa_Query_Retorna_Scalar_String("SELECT PWDCERTPFX FROM CONFIGURACOES", "", "Erro ao verificar password do certificado!", String.Empty)
    End Function

    ''' <summary>Tax authority portal sub-user (CONFIGURACOES.SubUserAT).</summary>
    Public Function GetSubUserAT() As String
        Return Executa_Query_Retorna_Scalar_String("SELECT SUBUSERAT FROM CONFIGURACOES", "", "Erro ao verificar sub-utilizador da AT!", String.Empty)
    End Function

    ''' <summary>Password of the tax authority portal sub-user (CONFIGURACOES.SubUserATpwd).</summary>
    Public Function GetSubUserATpwd() As String
        Return Executa_Query_Retorna_Scalar_String("SELECT SUBUSERATPWD FROM CONFIGURACOES", "", "Erro ao verificar password do sub-utilizador da AT!", String.Empty)
    End Function

    ''' <summary>True for customer document types, False for supplier and other types.</summary>
    Public Function IsClienteByTipoDoc(ByVal TipoDoc As Integer) As Boolean
        Return Model.DocumentoCbTable.TipoDocumentosCliente.Contains(TipoDoc)
    End Function
#End Region

#Region "SIMPLE_CRIPTOGRAFIA"
    Public Function SimpleCrypt(ByVal Text As String) As String
        Dim stmp As String = "0" ' a first character of code 128 gives Chr(0), as Utilizadores stores it
        For iLen = 1 To Len(Text)
            If Asc(Mid(Text, iLen, 1)) < 128 Then
                stmp = CStr(Asc(Mid(Text, iLen, 1)) + 128)
            ElseIf Asc(Mid(Text, iLen, 1)) > 128 Then
                stmp = CStr(Asc(Mid(Text, iLen, 1)) - 128)
            End If
            Mid(Text, iLen, 1) = Chr(stmp)
        Next iLen
        Return Text
    End Function
#End Region

#Region "Texto"
    ''' <summary>Removes accents and other diacritics: "Pão Açúcar" becomes "Pao Acucar".</summary>
    Public Function retiraCaracteresEspeciais(ByVal Texto As String) As String
        If Texto Is Nothing Then Return String.Empty
        Dim sb As New StringBuilder
        For Each c As Char In Texto.Replace("º", "o").Replace("ª", "a").Normalize(NormalizationForm.FormD)
            If Globalization.CharUnicodeInfo.GetUnicodeCategory(c) <> Globalization.UnicodeCategory.NonSpacingMark Then sb.Append(c)
        Next
        Return sb.ToString.Normalize(NormalizationForm.FormC)
    End Function

    ''' <summary>
    ''' Keeps letters, digits and plain punctuation (space . , - / ( ) : + % *); anything else,
    ''' such as the ; separator, quotes, &amp; or &lt;, becomes a space. Runs of spaces are joined.
    ''' </summary>
    Public Function RCE2(ByVal Texto As String) As String
        If Texto Is Nothing Then Return String.Empty
        Dim sb As New StringBuilder
        For Each c As Char In Texto
            sb.Append(If(Char.IsLetterOrDigit(c) OrElse " .,-/():+%*".IndexOf(c) >= 0, c, " "c))
        Next
        Return System.Text.RegularExpressions.Regex.Replace(sb.ToString, " {2,}", " ").Trim
    End Function

    ''' <summary>
    ''' Removes the whole entries equal to codigo from a comma-separated list of codes, and joins
    ''' the rest with ", ": "FT 1, FT 2" minus "FT 2" gives "FT 1". Nothing counts as an empty list.
    ''' </summary>
    Public Function RemoverCodigoLista(ByVal lista As String, ByVal codigo As String) As String
        Return String.Join(", ", If(lista, "").Split(","c).Select(Function(c) c.Trim()).Where(Function(c) c <> codigo))
    End Function
#End Region

#Region "NIF"
    ''' <summary>
    ''' Checks a VAT number (NIF). A Portuguese NIF must have 9 digits, a valid leading digit and
    ''' the mod 11 check digit, or the result is -1. A well-formed number is then looked up in the
    ''' EU VIES service: 1 found (name and address returned), 0 not found, 2 lookup failed (ex set).
    ''' </summary>
    Public Function VerificaNIF(ByVal Pais As String, ByVal NIF As String, ByRef Nome As String, ByRef Morada As String,
                                ByRef CodPostal As String, ByRef Localidade As String, ByRef ex As Exception) As Integer
        Pais = If(Pais, "PT").Trim.ToUpper
        NIF = If(NIF, "").Replace(" ", "").ToUpper
        If NIF.StartsWith(Pais) Then NIF = NIF.Substring(Pais.Length)
        If Pais = "PT" AndAlso Not NIFValido(NIF) Then Return -1
        Try
            Dim envelope As String = "<soapenv:Envelope xmlns:soapenv=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:urn=""urn:ec.europa.eu:taxud:vies:services:checkVat:types"">" &
                "<soapenv:Body><urn:checkVat><urn:countryCode>" & Global.System.Security.SecurityElement.Escape(Pais) & "</urn:countryCode><urn:vatNumber>" &
                Global.System.Security.SecurityElement.Escape(NIF) & "</urn:vatNumber></urn:checkVat></soapenv:Body></soapenv:Envelope>"
            Dim pedido As HttpWebRequest = CType(WebRequest.Create(My.Settings.Brirobex_Industry_EuEuropaEc_checkVatService), HttpWebRequest)
            pedido.Method = "POST"
            pedido.ContentType = "text/xml; charset=utf-8"
            pedido.Headers.Add("SOAPAction", """""")
            pedido.Timeout = 15000
            Dim corpo As Byte() = Encoding.UTF8.GetBytes(envelope)
            Using s As Stream = pedido.GetRequestStream()
                s.Write(corpo, 0, corpo.Length)
            End Using
            Dim resposta As XDocument
            Using r As WebResponse = pedido.GetResponse(), s As Stream = r.GetResponseStream()
                resposta = XDocument.Load(s)
            End Using
            Dim campo = Function(n As String) (From x In resposta.Descendants() Where x.Name.LocalName = n Select x.Value).FirstOrDefault()
            If Not String.Equals(campo("valid"), "true", StringComparison.OrdinalIgnoreCase) Then Return 0
            Nome = If(campo("name"), "").Trim : If Nome = "---" Then Nome = ""
            Dim linhas = If(campo("address"), "").Replace(vbCr, "").Split(ChrW(10)).Select(Function(l) l.Trim).Where(Function(l) l.Length > 0 AndAlso l <> "---").ToList()
            Dim cp As System.Text.RegularExpressions.Match = If(linhas.Count > 0, System.Text.RegularExpressions.Regex.Match(linhas.Last, "^(\d{4}-\d{3})\s+(.+)$"), Nothing)
            If cp IsNot Nothing AndAlso cp.Success Then
                CodPostal = cp.Groups(1).Value : Localidade = cp.Groups(2).Value
                linhas.RemoveAt(linhas.Count - 1)
            End If
            Morada = String.Join(" ", linhas)
            Return 1
        Catch e As Exception
            ex = e
            Return 2
        End Try
    End Function

    ''' <summary>Nine digits, an allowed first digit (or first two) and the mod 11 check digit.</summary>
    Private Function NIFValido(ByVal NIF As String) As Boolean
        If NIF.Length <> 9 OrElse Not NIF.All(Function(c) Char.IsDigit(c)) Then Return False
        If "123568".IndexOf(NIF(0)) < 0 AndAlso Not {"45", "70", "71", "72", "74", "75", "77", "78", "79", "90", "91", "98", "99"}.Contains(NIF.Substring(0, 2)) Then Return False
        Dim soma As Integer = 0
        For i As Integer = 0 To 7
            soma += (AscW(NIF(i)) - 48) * (9 - i)
        Next
        Dim resto As Integer = soma Mod 11
        Return (AscW(NIF(8)) - 48) = If(resto < 2, 0, 11 - resto)
    End Function
#End Region

#Region "Extenso"
    Private ReadOnly Unidades() As String = {"zero", "um", "dois", "três", "quatro", "cinco", "seis", "sete", "oito", "nove", "dez", "onze", "doze", "treze", "catorze", "quinze", "dezasseis", "dezassete", "dezoito", "dezanove"}
    Private ReadOnly Dezenas() As String = {"", "", "vinte", "trinta", "quarenta", "cinquenta", "sessenta", "setenta", "oitenta", "noventa"}
    Private ReadOnly Centenas() As String = {"", "cento", "duzentos", "trezentos", "quatrocentos", "quinhentos", "seiscentos", "setecentos", "oitocentos", "novecentos"}

    ''' <summary>
    ''' Amount in Portuguese words, in lower case: 123,45 gives "cento e vinte e três euros e
    ''' quarenta e cinco cêntimos"; 1000000 gives "um milhão de euros".
    ''' </summary>
    Public Function Ext(ByVal Valor As Decimal) As String
        Valor = Math.Round(Valor, 2, MidpointRounding.AwayFromZero)
        Dim inteiro As Long = CLng(Math.Truncate(Math.Abs(Valor)))
        Dim centimos As Integer = CInt((Math.Abs(Valor) - inteiro) * 100)
        Dim partes As New List(Of String)
        If inteiro > 0 Then
            partes.Add(ExtensoNumero(inteiro) & If(inteiro Mod 1000000 = 0, " de", "") & If(inteiro = 1, " euro", " euros"))
        End If
        If centimos > 0 Then partes.Add(ExtensoNumero(centimos) & If(centimos = 1, " cêntimo", " cêntimos"))
        If partes.Count = 0 Then Return "zero euros"
        Return If(Valor < 0, "menos ", "") & String.Join(" e ", partes)
    End Function

    ''' <summary>Whole number in words ("mil e duzentos", "dois milhões trezentos e dez mil").</summary>
    Private Function ExtensoNumero(ByVal n As Long) As String
        If n < 1000 Then Return ExtensoCentenas(CInt(n))
        Dim cabeca As String, resto As Long
        If n >= 1000000 Then
            Dim m As Long = n \ 1000000
            cabeca = If(m = 1, "um milhão", ExtensoNumero(m) & " milhões")
            resto = n Mod 1000000
        Else
            Dim m As Integer = CInt(n \ 1000)
            cabeca = If(m = 1, "mil", ExtensoCentenas(m) & " mil")
            resto = n Mod 1000
        End If
        If resto = 0 Then Return cabeca
        ' "e" joins the last group when it is the only one left and is below 100 or whole hundreds.
        Dim grupo As Long = If(resto Mod 1000 = 0, resto \ 1000, If(resto >= 1000, -1, resto))
        Return cabeca & If(grupo >= 0 AndAlso (grupo < 100 OrElse grupo Mod 100 = 0), " e ", " ") & ExtensoNumero(resto)
    End Function

    Private Function ExtensoCentenas(ByVal n As Integer) As String
        If n = 0 Then Return Unidades(0)
        If n = 100 Then Return "cem"
        Dim partes As New List(Of String)
        If n >= 100 Then partes.Add(Centenas(n \ 100))
        Dim r As Integer = n Mod 100
        If r >= 20 Then
            partes.Add(Dezenas(r \ 10))
            If r Mod 10 > 0 Then partes.Add(Unidades(r Mod 10))
        ElseIf r > 0 Then
            partes.Add(Unidades(r))
        End If
        Return String.Join(" e ", partes)
    End Function
#End Region

End Module
