' Wraps a remote series web service and an optional SQL Server table. The constructor validates
' the certificate number and the connection parameters, builds code-to-description lookup
' dictionaries from the nested enums, and loads the client certificate. RegistaSerie,
' ConsultarSeries, AnularSerie and FinalizarSerie each build a fresh Security header and
' SeriesWSService client, make one remote call, and return its SeriesResp. A caller can then pass
' that response to AtualizaBaseDados, which inserts or updates each returned series in the
' SeriesInfo table inside a transaction. The _errors field is shared by every method: once it is
' set, every later call returns Nothing or False without doing any work, so callers must check
' Errors after construction and after each call.
Option Infer On

Imports System.Security.Cryptography.X509Certificates
Imports TorviDex.Input
Imports TorviDex.Output
Imports TorviDex.Header
Imports TorviDex._Services
Imports System.Data.SqlClient
Imports System.Text
Imports System.Security.Cryptography

Public Class SeriesWSProxy

    ''' <summary>
    ''' Validated certificate number, stored as the caller's original text. RegistaSerie sends it
    ''' unchanged as the numCertSWFatur argument.
    ''' </summary>
    Private _numCertSWFatur As String
    ''' <summary>
    ''' Connection settings for the service. They give the URL, the key file name and its password,
    ''' and are also passed to every Security header.
    ''' </summary>
    Private _serviceConnParam As ServiceConnParam
    ''' <summary>
    ''' Loaded once at the end of the constructor and shared by every client that the four service
    ''' methods create. It stays Nothing if loading failed.
    ''' </summary>
    Private _certificate As X509Certificate2
    ''' <summary>
    ''' Optional. When it is Nothing, AtualizaBaseDados still validates the response, then returns
    ''' False before touching any database.
    ''' </summary>
    Private _databaseConnParam As DatabaseConnParam

    ''' <summary>
    ''' RegistaSerie sends the PI value by naming the enum member directly rather than reading this
    ''' constant, so changing one does not change the other.
    ''' </summary>
    Private Const _meioProcessamento As MeioProcessamentoEnum = MeioProcessamentoEnum.PI

    ''' <summary>
    ''' Nothing means the instance is usable. Any other value blocks every public method, and no
    ''' code here resets it, so after the first failure the caller needs a new instance.
    ''' </summary>
    Private _errors As String = Nothing
    Public ReadOnly Property Errors As String
        Get
            Return _errors
        End Get
    End Property

    ''' <summary>
    ''' Member names are significant. The dictionaries are built from their ToString text, so
    ''' renaming a member changes its dictionary key.
    ''' </summary>
    Enum SerieEstadoEnum As Integer
        A ' Ativa
        N ' Anulada
        F ' Finalizada
    End Enum
    ''' <summary>
    ''' Each key is an enum member name and each value is "name =&gt; description". The first entry
    ''' has an empty key and an empty value.
    ''' </summary>
    Private _serieEstadoDic As Dictionary(Of String, String)
    Public ReadOnly Property SerieEstadoDic() As Dictionary(Of String, String)
        Get
            Return _serieEstadoDic
        End Get
    End Property

    Enum SerieTipoEnum As Integer
        N ' Normal
        F ' Formação
        R ' Recuperação
    End Enum
    Private _serieTipoDic As Dictionary(Of String, String)
    Public ReadOnly Property SerieTipoDic() As Dictionary(Of String, String)
        Get
            Return _serieTipoDic
        End Get
    End Property

    ''' <summary>
    ''' The explicit numbers are never sent anywhere in this class. The service calls use ToString,
    ''' which yields the member name, for example "MG" rather than "1".
    ''' </summary>
    Enum ClasseDocEnum As Integer
        SI = 0      ' (PT) Simples Invoices
        MG = 1      ' (PT) Movement of goods / Deslocações de bens
        WD = 2      ' (PT) Working documents / Documentos internos
        PY = 3      ' (PT) Payments / Pagamentos
    End Enum
    Private _classeDocDic As Dictionary(Of String, String)
    Public ReadOnly Property ClasseDocDic() As Dictionary(Of String, String)
        Get
            Return _classeDocDic
        End Get
    End Property

    ''' <summary>
    ''' OR is a Visual Basic keyword, so it is escaped as [OR]. ToString still yields "OR", which
    ''' matches Case "OR" when the dictionary is built.
    ''' </summary>
    Enum TipoDocEnum As Integer
        FT      ' Factura
        FS      ' Factura simplificada
        FR      ' Factura-recibo
        ND      ' Nota de débito
        NC      ' Nota de crédito
        ''' <summary>
        ''' GR has no inline note, but the constructor still gives it a description in TipoDocDic.
        ''' </summary>
        GR
        GT      ' Guia de transporte
        GA      ' Guia de movimentação de ativos fixos próprios
        GC      ' Guia de consignação
        GD      ' Guia ou nota de devolução
        CM      ' Consultas de mesa
        CC      ' Crédito de consignação
        FC      ' Fatura de consignação
        FO      ' Folhas de obra
        NE      ' Nota de encomenda
        OU      ' Outros
        [OR]    ' Orçamentos
        PF      ' Pró-forma
        RP      ' Prémio ou recibo de prémio
        RE      ' Estorno ou recibo de estorno
        CS      ' Imputação a cosseguradoras
        LD      ' Imputação a cosseguradora líder
        RA      ' Resseguro aceite
        RC      ' Recibo emitido no âmbito do regime de IVA de Caixa
        RG      ' Outros recibos emitidos
    End Enum
    Private _tipoDocDic As Dictionary(Of String, String)
    Public ReadOnly Property TipoDocDic() As Dictionary(Of String, String)
        Get
            Return _tipoDocDic
        End Get
    End Property

    Enum MeioProcessamentoEnum As Integer
        PI ' Programa Informático de Faturação
        PF ' Portal das Finanças
        OM ' Outros Meios Eletrónicos
    End Enum
    Private _meioProcessamentoDic As Dictionary(Of String, String)
    Public ReadOnly Property MeioProcessamentoDic() As Dictionary(Of String, String)
        Get
            Return _meioProcessamentoDic
        End Get
    End Property

    Enum MotivoAnulacaoEnum As Integer
        ER ' Anulação por erro de registo
    End Enum
    Private _motivoAnulacaoDic As Dictionary(Of String, String)
    Public ReadOnly Property MotivoAnulacaoDic() As Dictionary(Of String, String)
        Get
            Return _motivoAnulacaoDic
        End Get
    End Property

    ''' <summary>
    ''' Validation stops at the first problem: it sets _errors and returns early. In that case the
    ''' other fields, the dictionaries and the certificate all stay Nothing, so the dictionary
    ''' properties also return Nothing.
    ''' </summary>
    Public Sub New(ByVal numCertSWFatur As String, ByVal serviceConnParam As ServiceConnParam, Optional ByVal databaseConnParam As DatabaseConnParam = Nothing)

        ' Validar parametros

        If Not IsNumeric(numCertSWFatur) Then
            _errors = "O campo <NumCertSWFatur> tem que ser do tipo Numérico!"
            Return
        End If

        Dim numCertSWFaturInt As Integer = 0
        ' This rejects anything that is not a whole Int32. For example, "12.5" passes the
        ' IsNumeric check but fails here.
        If Not Integer.TryParse(numCertSWFatur, numCertSWFaturInt) Then
            _errors = "O campo <NumCertSWFatur> tem que ser do tipo Inteiro!"
            Return
        End If

        ' The string is compared with numbers through Visual Basic's implicit conversion. The
        ' accepted range is 0 to 9999 inclusive, so "10000" or "-1" is rejected.
        If numCertSWFatur < 0 Or numCertSWFatur > 9999 Then
            _errors = "O campo <NumCertSWFatur> está fora do intervalo permitido!"
            Return
        End If


        If IsNothing(serviceConnParam) Then
            _errors = "Os parametros de conecção ao webservice são obrigatórios!"
            Return
        End If

        ' Errors already recorded by the parameter object are passed through as they are, so the
        ' caller sees the original message.
        If Not IsNothing(serviceConnParam.Errors) Then
            _errors = serviceConnParam.Errors
            Return
        End If

        ' A database is optional. When one is supplied, its own Errors must be Nothing and a Ping
        ' must succeed before the instance is accepted.
        If Not IsNothing(databaseConnParam) Then
            If Not IsNothing(databaseConnParam.Errors) Then
                _errors = databaseConnParam.Errors
                Return
            Else
                If databaseConnParam.Ping = False Then
                    ' Errors is read after Ping has run, so any message Ping recorded is placed
                    ' inside the brackets.
                    _errors = "Não é possível estabelecer ligação com a Base de Dados (" & databaseConnParam.Errors & ")!"
                    Return
                End If
            End If
        End If

        ' Atribuir variaveis

        _numCertSWFatur = numCertSWFatur
        _serviceConnParam = serviceConnParam
        _databaseConnParam = databaseConnParam

        ' Gerar Dicionarios

        _serieEstadoDic = New Dictionary(Of String, String)
        ' The entry with an empty key is added before the enum members. SerieEstadoDic therefore
        ' ends up with the keys "", A, N and F, in that order.
        SerieEstadoDic.Add("", "")
        ' Enum.GetValues returns the values in numeric order. Any member added later without a
        ' matching Case gets the text "X => ?" instead of causing an error.
        For Each item As SerieEstadoEnum In [Enum].GetValues(GetType(SerieEstadoEnum))
            Select Case item.ToString
                Case "A"
                    SerieEstadoDic.Add(item.ToString, item.ToString & " => Ativa")
                Case "N"
                    SerieEstadoDic.Add(item.ToString, item.ToString & " => Anulada")
                Case "F"
                    SerieEstadoDic.Add(item.ToString, item.ToString & " => Finalizada")
                Case Else
                    SerieEstadoDic.Add(item.ToString, item.ToString & " => ?")
            End Select
        Next

        _serieTipoDic = New Dictionary(Of String, String)
        ' Same pattern as the state dictionary: an empty entry first, then N, F and R with their
        ' descriptions.
        SerieTipoDic.Add("", "")
        For Each item As SerieTipoEnum In [Enum].GetValues(GetType(SerieTipoEnum))
            Select Case item.ToString
                Case "N"
                    SerieTipoDic.Add(item.ToString, item.ToString & " => Normal")
                Case "F"
                    SerieTipoDic.Add(item.ToString, item.ToString & " => Formação")
                Case "R"
                    SerieTipoDic.Add(item.ToString, item.ToString & " => Recuperação")
                Case Else
                    SerieTipoDic.Add(item.ToString, item.ToString & " => ?")
            End Select
        Next

        _classeDocDic = New Dictionary(Of String, String)
        ' Keys are the member names SI, MG, WD and PY, not their explicit numbers.
        ClasseDocDic.Add("", "")
        For Each item As ClasseDocEnum In [Enum].GetValues(GetType(ClasseDocEnum))
            Select Case item.ToString
                Case "SI"
                    ClasseDocDic.Add(item.ToString, item.ToString & " => Faturas e documentos retificativos")
                Case "MG"
                    ClasseDocDic.Add(item.ToString, item.ToString & " => Documentos de Transporte")
                Case "WD"
                    ClasseDocDic.Add(item.ToString, item.ToString & " => Documentos de Conferência")
                Case "PY"
                    ClasseDocDic.Add(item.ToString, item.ToString & " => Recibos")
                Case Else
                    ClasseDocDic.Add(item.ToString, item.ToString & " => ?")
            End Select
        Next

        _tipoDocDic = New Dictionary(Of String, String)
        TipoDocDic.Add("", "")
        ' Every one of the 25 TipoDocEnum members has its own Case. Case Else only applies to
        ' members added later.
        For Each item As TipoDocEnum In [Enum].GetValues(GetType(TipoDocEnum))
            Select Case item.ToString
                Case "FT"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Fatura")
                Case "FS"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Fatura simplificada")
                Case "FR"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Fatura-recibo")
                Case "ND"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Nota de débito")
                Case "NC"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Nota de crédito")
                Case "GR"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Guia de remessa")
                Case "GT"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Guia de transporte")
                Case "GA"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Guia de movimentação de ativos fixos próprios")
                Case "GC"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Guia de consignação")
                Case "GD"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Guia ou nota de devolução")
                Case "CM"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Consultas de mesa")
                Case "CC"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Crédito de consignação")
                Case "FC"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Fatura de consignação")
                Case "FO"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Folhas de obra")
                Case "NE"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Nota de encomenda")
                Case "OU"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Outros")
                Case "OR"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Orçamentos")
                Case "PF"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Pró-forma")
                Case "RP"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Prémio ou recibo de prémio")
                Case "RE"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Estorno ou recibo de estorno")
                Case "CS"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Imputação a cosseguradoras")
                Case "LD"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Imputação a cosseguradora líder")
                Case "RA"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Resseguro aceite")
                Case "RC"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Recibo emitido no âmbito do regime de IVA de Caixa")
                Case "RG"
                    TipoDocDic.Add(item.ToString, item.ToString & " => Outros recibos emitidos")
                Case Else
                    TipoDocDic.Add(item.ToString, item.ToString & " => ?")
            End Select
        Next

        ' Gerar Dicionarios

        _meioProcessamentoDic = New Dictionary(Of String, String)
        MeioProcessamentoDic.Add("", "")
        ' Follows the same pattern for the three processing-means codes PI, PF and OM.
        For Each item As MeioProcessamentoEnum In [Enum].GetValues(GetType(MeioProcessamentoEnum))
            Select Case item.ToString
                Case "PI"
                    MeioProcessamentoDic.Add(item.ToString, item.ToString & " => Programa Informático de Faturação")
                Case "PF"
                    MeioProcessamentoDic.Add(item.ToString, item.ToString & " => Portal das Finanças")
                Case "OM"
                    MeioProcessamentoDic.Add(item.ToString, item.ToString & " => Outros Meios Eletrónicos")
                Case Else
                    SerieTipoDic.Add(item.ToString, item.ToString & " => ?")
            End Select
        Next

        _motivoAnulacaoDic = New Dictionary(Of String, String)
        MotivoAnulacaoDic.Add("", "")
        ' There is only one member, so this dictionary holds the empty entry plus ER.
        For Each item As MotivoAnulacaoEnum In [Enum].GetValues(GetType(MotivoAnulacaoEnum))
            Select Case item.ToString
                Case "ER"
                    MotivoAnulacaoDic.Add(item.ToString, item.ToString & " => Anulação por erro de registo")
                Case Else
                    MotivoAnulacaoDic.Add(item.ToString, item.ToString & " => ?")
            End Select
        Next

        _certificate = Nothing
        ' Loading the certificate is the last step. Any exception from it, such as a missing file
        ' or a wrong password, is stored in _errors and blocks every later call.
        If IsNothing(_errors) Then
            Try
                ' The key file name and its password come from the service parameters.
                ' DefaultKeySet imports the private key into the default key set of the current
                ' context.
                _certificate = New X509Certificate2(serviceConnParam.PrivateKeyFileName, serviceConnParam.PrivateKeyPassword, X509KeyStorageFlags.DefaultKeySet)
            Catch ex As Exception
                _errors = ex.Message
            End Try
        End If
    End Sub

    ' ------------------------------------------------------------------------------------------------------------------------------------------------------
    ' Registo de uma série de documentos
    ' ------------------------------------------------------------------------------------------------------------------------------------------------------

    Public Function RegistaSerie(ByVal seriesRegistarParam As SeriesRegistarParam) As SeriesResp   ' Nao guarda nada

        ' Once _errors is set, the method returns Nothing without building a client.
        If Not IsNothing(_errors) Then
            Return Nothing
        End If

        ' Criar Proxy

        Dim headerSecurity As Security = New Security(_serviceConnParam)
        ' A new header and client are built on every call from the stored parameters and the
        ' shared certificate, so no client state is kept between calls.
        Dim wsService As SeriesWSService = New SeriesWSService(_serviceConnParam.Url, _certificate, headerSecurity)

        ' Executar WebServices

        Dim seriesResp As SeriesResp
        Try
            ' TipoSerie, ClasseDoc and TipoDoc are sent as their ToString text. Any exception from
            ' the client is stored in _errors, which returns Nothing now and blocks every later
            ' call.
            seriesResp = wsService.registarSerie(seriesRegistarParam.Serie, seriesRegistarParam.TipoSerie.ToString, seriesRegistarParam.ClasseDoc.ToString, seriesRegistarParam.TipoDoc.ToString, seriesRegistarParam.NumInicialSeq, seriesRegistarParam.DataInicioPrevUtiliz, _numCertSWFatur, SeriesWSProxy.MeioProcessamentoEnum.PI.ToString)
        Catch ex As Exception
            _errors = ex.Message
            Return Nothing
        End Try

        ' Retornar

        Return seriesResp
    End Function

    ' ------------------------------------------------------------------------------------------------------------------------------------------------------
    ' Consultar Série(s)
    ' ------------------------------------------------------------------------------------------------------------------------------------------------------

    Public Function ConsultarSeries(ByVal seriesConsultarParam As SeriesConsultarParam) As SeriesResp   ' Nao guarda nada

        If Not IsNothing(_errors) Then
            Return Nothing
        End If

        ' Criar Proxy

        Dim headerSecurity As Security = New Security(_serviceConnParam)
        Dim wsService As SeriesWSService = New SeriesWSService(_serviceConnParam.Url, _certificate, headerSecurity)

        ' Executar WebServices

        Dim seriesResp As SeriesResp
        Try
            ' Each filter is sent as a pair: its value and a Specified flag. Both are produced by
            ' SeriesConsultarParam, so that object alone decides which filters the query carries.
            seriesResp = wsService.consultarSeries(seriesConsultarParam.SerieToString, seriesConsultarParam.SerieSpecified,
                                                   seriesConsultarParam.TipoSerieToString, seriesConsultarParam.TipoSerieSpecified,
                                                   seriesConsultarParam.ClasseDocToString, seriesConsultarParam.ClasseDocSpecified,
                                                   seriesConsultarParam.TipoDocToString, seriesConsultarParam.TipoDocSpecified,
                                                   seriesConsultarParam.CodValidacaoSerieToString, seriesConsultarParam.CodValidacaoSerieSpecified,
                                                   seriesConsultarParam.DataRegistoDeToDate, seriesConsultarParam.DataRegistoDeSpecified,
                                                   seriesConsultarParam.DataRegistoAteToDate, seriesConsultarParam.DataRegistoAteSpecified,
                                                   seriesConsultarParam.EstadoToString, seriesConsultarParam.EstadoSpecified,
                                                   seriesConsultarParam.MeioProcessamentoToString, seriesConsultarParam.MeioProcessamentoSpecified)
        Catch ex As Exception
            ' A failed query sets _errors, just like the other calls. After that,
            ' AtualizaBaseDados also returns False immediately.
            _errors = ex.Message
            Return Nothing
        End Try

        ' Retornar

        Return seriesResp
    End Function

    ' ------------------------------------------------------------------------------------------------------------------------------------------------------
    ' Anular uma série
    ' ------------------------------------------------------------------------------------------------------------------------------------------------------

    Public Function AnularSerie(ByVal seriesAnularParam As SeriesAnularParam) As SeriesResp   ' Nao guarda nada

        If Not IsNothing(_errors) Then
            Return Nothing
        End If

        ' Criar Proxy

        Dim headerSecurity As Security = New Security(_serviceConnParam)
        Dim wsService As SeriesWSService = New SeriesWSService(_serviceConnParam.Url, _certificate, headerSecurity)

        ' Executar WebServices

        Dim seriesResp As SeriesResp
        Try
            ' ClasseDoc, TipoDoc and Motivo are converted with ToString. CodValidacaoSerie and
            ' DeclaracaoNaoEmissao are passed exactly as the parameter object holds them.
            seriesResp = wsService.anularSerie(seriesAnularParam.Serie, seriesAnularParam.ClasseDoc.ToString, seriesAnularParam.TipoDoc.ToString, seriesAnularParam.CodValidacaoSerie, seriesAnularParam.Motivo.ToString, seriesAnularParam.DeclaracaoNaoEmissao)
        Catch ex As Exception
            _errors = ex.Message
            Return Nothing
        End Try

        ' Retornar

        Return seriesResp
    End Function

    ' ------------------------------------------------------------------------------------------------------------------------------------------------------
    ' Finalizar Série
    ' ------------------------------------------------------------------------------------------------------------------------------------------------------

    Public Function FinalizarSerie(ByVal seriesFinalizarParam As SeriesFinalizarParam) As SeriesResp   ' Nao guarda nada

        If Not IsNothing(_errors) Then
            Return Nothing
        End If

        ' Criar Proxy

        Dim headerSecurity As Security = New Security(_serviceConnParam)
        Dim wsService As SeriesWSService = New SeriesWSService(_serviceConnParam.Url, _certificate, headerSecurity)

        ' Executar WebServices

        Dim seriesResp As SeriesResp
        Try
            ' The justification is optional and is passed as a value plus a Specified flag. The
            ' sequence number of the last issued document is passed as it stands.
            seriesResp = wsService.finalizarSerie(seriesFinalizarParam.Serie, seriesFinalizarParam.ClasseDoc.ToString, seriesFinalizarParam.TipoDoc.ToString, seriesFinalizarParam.CodValidacaoSerie, seriesFinalizarParam.SeqUltimoDocEmitido, seriesFinalizarParam.JustificacaoToString, seriesFinalizarParam.JustificacaoSpecified)
        Catch ex As Exception
            _errors = ex.Message
            Return Nothing
        End Try

        ' Retornar

        Return seriesResp
    End Function

    ' ------------------------------------------------------------------------------------------------------------------------------------------------------
    ' Ler dados e gravar na Base de Dados
    ' ------------------------------------------------------------------------------------------------------------------------------------------------------

    Public Function AtualizaBaseDados(ByVal seriesResp As Output.SeriesResp, Optional ByRef transaction As SqlTransaction = Nothing) As Boolean

        ' A blocked instance returns False without reading the response or touching the database.
        If Not IsNothing(_errors) Then
            Return False
        End If

        ' From here down to the database check, every rejection returns False but leaves Errors
        ' untouched. So a False result with Errors still Nothing means the response was rejected
        ' or no database was configured.
        If IsNothing(seriesResp) Then
            Return False
        End If
        If IsNothing(seriesResp.infoResultOper) Then
            Return False
        End If
        If IsNothing(seriesResp.infoResultOper.codResultOper) Then
            Return False
        End If
        ' Only a codResultOper equal to one of these four exact strings continues. Any other code
        ' ends the method here.
        If Not New String() {"2001", "2002", "2003", "2004"}.Contains(seriesResp.infoResultOper.codResultOper) Then
            Return False
        End If
        If IsNothing(seriesResp.infoSerie) Then
            Return False
        End If
        If seriesResp.infoSerie.Length < 1 Then    ' Em caso de erro, vem vazio
            Return False
        End If

        ' All of the series are checked before any database work, so one entry with a blank serie,
        ' tipoDoc or codValidacaoSerie rejects the whole response. These three fields build the
        ' row ID and the lookup key.
        For Each seriesInfo As SeriesInfo In seriesResp.infoSerie
            If IsNothing(seriesInfo.serie) Then
                Return False
            ElseIf seriesInfo.serie.Trim.Length = 0 Then
                Return False
            End If
            If IsNothing(seriesInfo.tipoDoc) Then
                Return False
            ElseIf seriesInfo.tipoDoc.Trim.Length = 0 Then
                Return False
            End If
            If IsNothing(seriesInfo.codValidacaoSerie) Then
                Return False
            ElseIf seriesInfo.codValidacaoSerie.Trim.Length = 0 Then
                Return False
            End If
        Next

        ' Gravar dados em Base de Dados

        If IsNothing(_databaseConnParam) Then
            ' Without database parameters there is nowhere to write, so the method returns False.
            Return False
        End If

        ' Ping receives the caller's transaction, which may be Nothing. If it fails, Ping's
        ' message becomes _errors.
        If Not _databaseConnParam.Ping(transaction) Then
            _errors = _databaseConnParam.Errors
            Return False
        End If

        ' Inicia Transação
        Dim newTransaction As Boolean = False
        ' The transaction is passed ByRef. When the caller passes none, one is begun here and
        ' held in the caller's variable until this method commits or rolls it back, after which
        ' the variable is Nothing again. This method commits or rolls back only a
        ' transaction it began itself. On failure it leaves a caller's transaction open for the
        ' caller to roll back.
        If IsNothing(transaction) = True Then
            ' The transaction is begun on the shared connection held by the database parameters,
            ' so that connection must already be open here.
            Try
                transaction = _databaseConnParam.Connection.BeginTransaction()
                newTransaction = True
            Catch ex As Exception
                _errors = "Erro ao iniciar Transação (" & ex.Message & ")!"
                Return False
            End Try
        End If

        ' Para todas as Séries

        For Each seriesInfo As SeriesInfo In seriesResp.infoSerie

            ' Ver se já existe em Base de Dados

            Dim sqlSelectSeriesInfo As String = String.Empty

            ' Looks up the stored fingerprint of an existing row. CodValidacaoSerie is the only
            ' match column.
            sqlSelectSeriesInfo += "SELECT" & vbNewLine
            sqlSelectSeriesInfo += "     MD5Hash" & vbNewLine
            sqlSelectSeriesInfo += "FROM SeriesInfo" & vbNewLine
            sqlSelectSeriesInfo += "WHERE" & vbNewLine
            sqlSelectSeriesInfo += "    CodValidacaoSerie = @CodValidacaoSerie" & vbNewLine

            Dim sqlCommandSelect As SqlCommand = New SqlCommand()
            sqlCommandSelect.CommandType = CommandType.Text
            sqlCommandSelect.CommandText = sqlSelectSeriesInfo
            sqlCommandSelect.Connection = _databaseConnParam.Connection
            ' SqlClient requires a command on a connection with a pending local transaction to be
            ' enlisted in it. Without this line, ExecuteScalar throws.
            sqlCommandSelect.Transaction = transaction
            sqlCommandSelect.Parameters.AddWithValue("@CodValidacaoSerie", seriesInfo.codValidacaoSerie)

            Dim md5Hash_BD As Object
            Try
                ' ExecuteScalar returns the first column of the first row. It returns Nothing when
                ' no row matches and DBNull.Value when the column is NULL.
                md5Hash_BD = sqlCommandSelect.ExecuteScalar
            Catch ex As Exception
                _errors = ex.Message
                ' Only a transaction begun here is rolled back and cleared. A caller's transaction
                ' stays open.
                If newTransaction = True Then transaction.Rollback() : transaction = Nothing
                Return False
            End Try

            ' DBNull.Value.ToString gives empty text, so a row whose MD5Hash is NULL or blank
            ' counts as absent and takes the INSERT path.
            Dim existe_BD As Boolean = False
            If IsNothing(md5Hash_BD) Then
                existe_BD = False
            ElseIf md5Hash_BD.ToString.Trim.Length = 0 Then
                existe_BD = False
            Else
                existe_BD = True
            End If

            ' Calcular MD5Hash

            Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider

            ' The fields are joined in a fixed order with no separators, and missing optional
            ' fields count as empty. Changing the field list or its order changes every hash, so
            ' every stored row would then look changed once and be rewritten.
            Dim md5_str As String = String.Empty
            md5_str += seriesInfo.serie
            md5_str += seriesInfo.tipoSerie
            md5_str += seriesInfo.classeDoc
            md5_str += seriesInfo.tipoDoc
            md5_str += seriesInfo.numInicialSeq
            md5_str += seriesInfo.dataInicioPrevUtiliz
            md5_str += If(IsNothing(seriesInfo.seqUltimoDocEmitido), String.Empty, seriesInfo.seqUltimoDocEmitido)
            md5_str += seriesInfo.meioProcessamento
            md5_str += seriesInfo.numCertSWFatur
            md5_str += seriesInfo.codValidacaoSerie
            md5_str += seriesInfo.dataRegisto
            md5_str += seriesInfo.estado
            md5_str += If(IsNothing(seriesInfo.motivoEstado), String.Empty, seriesInfo.motivoEstado)
            md5_str += If(IsNothing(seriesInfo.justificacao), String.Empty, seriesInfo.justificacao)
            md5_str += seriesInfo.dataEstado
            md5_str += seriesInfo.nifComunicou
            ' MD5 returns 16 bytes. Formatting each byte with "x2" gives two lowercase hex digits,
            ' for example 10 becomes "0a", so the stored fingerprint is 32 characters long.
            Dim md5_bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(md5_str)
            md5_bytes = md5.ComputeHash(md5_bytes)

            Dim sBuilder As New StringBuilder()
            For Each x As Byte In md5_bytes
                sBuilder.Append(x.ToString("x2").ToLower())
            Next
            ' It is held as Object so that Equals below compares it against the value returned by
            ' ExecuteScalar. That comparison is only equal when the stored value is a String with
            ' exactly the same text.
            Dim md5Hash_Memoria As Object = sBuilder.ToString

            ' Gerar SQL

            Dim sqlQuerySeriesInfo As String = String.Empty

            If existe_BD = True Then    ' Se já existe em Base de Dados
                ' When the fingerprints match, the row is left as it is. The SQL text stays empty
                ' and the check further down skips execution.
                If Not md5Hash_BD.Equals(md5Hash_Memoria) Then    ' Só executa um UPDATE se existir diferenças (verificado pelo MD5Hash)
                    sqlQuerySeriesInfo += "UPDATE SeriesInfo SET" & vbNewLine
                    ' The UPDATE also rewrites ID from the current serie and tipoDoc, so the ID
                    ' follows any change to those two fields.
                    sqlQuerySeriesInfo += "    ID = @ID" & vbNewLine
                    sqlQuerySeriesInfo += "    , Serie = @Serie" & vbNewLine
                    sqlQuerySeriesInfo += "    , TipoSerie = @TipoSerie" & vbNewLine
                    sqlQuerySeriesInfo += "    , ClasseDoc = @ClasseDoc" & vbNewLine
                    sqlQuerySeriesInfo += "    , TipoDoc = @TipoDoc" & vbNewLine
                    sqlQuerySeriesInfo += "    , NumInicialSeq = @NumInicialSeq" & vbNewLine
                    sqlQuerySeriesInfo += "    , DataInicioPrevUtiliz = @DataInicioPrevUtiliz" & vbNewLine
                    sqlQuerySeriesInfo += "    , SeqUltimoDocEmitido = @SeqUltimoDocEmitido" & vbNewLine
                    sqlQuerySeriesInfo += "    , MeioProcessamento = @MeioProcessamento" & vbNewLine
                    sqlQuerySeriesInfo += "    , NumCertSWFatur = @NumCertSWFatur" & vbNewLine
                    sqlQuerySeriesInfo += "    , DataRegisto = @DataRegisto" & vbNewLine
                    sqlQuerySeriesInfo += "    , Estado = @Estado" & vbNewLine
                    sqlQuerySeriesInfo += "    , MotivoEstado = @MotivoEstado" & vbNewLine
                    sqlQuerySeriesInfo += "    , Justificacao = @Justificacao" & vbNewLine
                    sqlQuerySeriesInfo += "    , DataEstado = @DataEstado" & vbNewLine
                    sqlQuerySeriesInfo += "    , NifComunicou = @NifComunicou" & vbNewLine
                    sqlQuerySeriesInfo += "    , MD5Hash = @MD5Hash" & vbNewLine
                    sqlQuerySeriesInfo += "WHERE" & vbNewLine
                    sqlQuerySeriesInfo += "    CodValidacaoSerie = @CodValidacaoSerie" & vbNewLine
                End If
            Else
                ' This path handles series that have no row yet, or whose row has no fingerprint.
                ' The new row is written together with its fingerprint.
                sqlQuerySeriesInfo += "INSERT INTO SeriesInfo" & vbNewLine
                sqlQuerySeriesInfo += "(" & vbNewLine
                sqlQuerySeriesInfo += "    ID" & vbNewLine
                sqlQuerySeriesInfo += "    , Serie" & vbNewLine
                sqlQuerySeriesInfo += "    , TipoSerie" & vbNewLine
                sqlQuerySeriesInfo += "    , ClasseDoc" & vbNewLine
                sqlQuerySeriesInfo += "    , TipoDoc" & vbNewLine
                sqlQuerySeriesInfo += "    , NumInicialSeq" & vbNewLine
                sqlQuerySeriesInfo += "    , DataInicioPrevUtiliz" & vbNewLine
                sqlQuerySeriesInfo += "    , SeqUltimoDocEmitido" & vbNewLine
                sqlQuerySeriesInfo += "    , MeioProcessamento" & vbNewLine
                sqlQuerySeriesInfo += "    , NumCertSWFatur" & vbNewLine
                sqlQuerySeriesInfo += "    , CodValidacaoSerie" & vbNewLine
                sqlQuerySeriesInfo += "    , DataRegisto" & vbNewLine
                sqlQuerySeriesInfo += "    , Estado" & vbNewLine
                sqlQuerySeriesInfo += "    , MotivoEstado" & vbNewLine
                sqlQuerySeriesInfo += "    , Justificacao" & vbNewLine
                sqlQuerySeriesInfo += "    , DataEstado" & vbNewLine
                sqlQuerySeriesInfo += "    , NifComunicou" & vbNewLine
                sqlQuerySeriesInfo += "    , MD5Hash" & vbNewLine
                sqlQuerySeriesInfo += ")" & vbNewLine
                sqlQuerySeriesInfo += "VALUES" & vbNewLine
                sqlQuerySeriesInfo += "(" & vbNewLine
                sqlQuerySeriesInfo += "    @ID" & vbNewLine
                sqlQuerySeriesInfo += "    , @Serie" & vbNewLine
                sqlQuerySeriesInfo += "    , @TipoSerie" & vbNewLine
                sqlQuerySeriesInfo += "    , @ClasseDoc" & vbNewLine
                sqlQuerySeriesInfo += "    , @TipoDoc" & vbNewLine
                sqlQuerySeriesInfo += "    , @NumInicialSeq" & vbNewLine
                sqlQuerySeriesInfo += "    , @DataInicioPrevUtiliz" & vbNewLine
                sqlQuerySeriesInfo += "    , @SeqUltimoDocEmitido" & vbNewLine
                sqlQuerySeriesInfo += "    , @MeioProcessamento" & vbNewLine
                sqlQuerySeriesInfo += "    , @NumCertSWFatur" & vbNewLine
                sqlQuerySeriesInfo += "    , @CodValidacaoSerie" & vbNewLine
                sqlQuerySeriesInfo += "    , @DataRegisto" & vbNewLine
                sqlQuerySeriesInfo += "    , @Estado" & vbNewLine
                sqlQuerySeriesInfo += "    , @MotivoEstado" & vbNewLine
                sqlQuerySeriesInfo += "    , @Justificacao" & vbNewLine
                sqlQuerySeriesInfo += "    , @DataEstado" & vbNewLine
                sqlQuerySeriesInfo += "    , @NifComunicou" & vbNewLine
                sqlQuerySeriesInfo += "    , @MD5Hash" & vbNewLine
                sqlQuerySeriesInfo += ")" & vbNewLine
            End If
            ' Empty text means the existing row already matched its fingerprint, so no command is
            ' run for this series.
            If sqlQuerySeriesInfo.Trim.Length > 0 Then    ' Só executa UPDATE ou INSERT se existir informação a submeter
                Dim sqlCommand As SqlCommand = New SqlCommand()
                sqlCommand.CommandType = CommandType.Text
                sqlCommand.CommandText = sqlQuerySeriesInfo
                sqlCommand.Connection = _databaseConnParam.Connection
                sqlCommand.Transaction = transaction
                With sqlCommand
                    ' ID joins serie and tipoDoc with "@". For example, serie "S1" and tipoDoc
                    ' "FT" give "S1@FT".
                    .Parameters.AddWithValue("@ID", seriesInfo.serie & "@" & seriesInfo.tipoDoc)
                    .Parameters.AddWithValue("@Serie", seriesInfo.serie)
                    .Parameters.AddWithValue("@TipoSerie", seriesInfo.tipoSerie)
                    .Parameters.AddWithValue("@ClasseDoc", seriesInfo.classeDoc)
                    .Parameters.AddWithValue("@TipoDoc", seriesInfo.tipoDoc)
                    .Parameters.AddWithValue("@NumInicialSeq", seriesInfo.numInicialSeq)
                    .Parameters.AddWithValue("@DataInicioPrevUtiliz", seriesInfo.dataInicioPrevUtiliz)
                    ' An optional field that is Nothing becomes DBNull.Value, so the column is
                    ' stored as NULL. AddWithValue infers each parameter type from the value it is
                    ' given.
                    .Parameters.AddWithValue("@SeqUltimoDocEmitido", If(Not IsNothing(seriesInfo.seqUltimoDocEmitido), seriesInfo.seqUltimoDocEmitido, DBNull.Value))
                    .Parameters.AddWithValue("@MeioProcessamento", seriesInfo.meioProcessamento)
                    .Parameters.AddWithValue("@NumCertSWFatur", seriesInfo.numCertSWFatur)
                    .Parameters.AddWithValue("@CodValidacaoSerie", seriesInfo.codValidacaoSerie)
                    .Parameters.AddWithValue("@DataRegisto", seriesInfo.dataRegisto)
                    .Parameters.AddWithValue("@Estado", seriesInfo.estado)
                    .Parameters.AddWithValue("@MotivoEstado", If(Not IsNothing(seriesInfo.motivoEstado), seriesInfo.motivoEstado, DBNull.Value))
                    .Parameters.AddWithValue("@Justificacao", If(Not IsNothing(seriesInfo.justificacao), seriesInfo.justificacao, DBNull.Value))
                    .Parameters.AddWithValue("@DataEstado", seriesInfo.dataEstado)
                    .Parameters.AddWithValue("@NifComunicou", seriesInfo.nifComunicou)
                    .Parameters.AddWithValue("@MD5Hash", md5Hash_Memoria)
                End With
                Try
                    sqlCommand.ExecuteNonQuery()
                Catch ex As Exception
                    _errors = "Erro ao actualizar Tabela [SeriesInfo] (" & ex.Message & ")!"
                    ' A failure on any series ends the loop. A transaction begun here is rolled
                    ' back, which also undoes the series written before this one in this call.
                    If newTransaction = True Then transaction.Rollback() : transaction = Nothing
                    Return False
                End Try
            End If
        Next

        ' Termina Transação dos dados gerados por esta função

        If newTransaction = True Then
            ' Reached only after every series succeeded. A commit failure sets _errors and returns
            ' False.
            Try
                transaction.Commit()
            Catch ex As Exception
                _errors = "Erro ao submeter Transação (" & ex.Message & ")!"
                Return False
            Finally
                transaction = Nothing
            End Try
        End If

        ' The method also returns True when every series was unchanged and nothing was written.
        Return True

    End Function

End Class
