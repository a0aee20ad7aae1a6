' Validates and carries the inputs for registering a document series with the service types
' imported from SeriesWSProxy. The constructor checks each argument in a fixed order and stops at
' the first failure. It then writes one message to Errors and leaves every value property unset,
' so callers must read Errors before using the others. On success it stores the arguments and
' derives ClasseDoc from TipoDoc through the shared GetClasseDocByTipoDoc mapping.
' MeioProcessamento takes no input from the constructor and returns the class constant.
Imports SeriesWSProxy

Namespace Input

    ''' <summary>
    ''' Define o objecto de transporte de valores de input para o serviço
    ''' de registo de séries
    ''' </summary>
    Public Class SeriesRegistarParam

#Region "Definição de Constantes"

        ' Define o meio de processamento a utilizar na comunicação com o serviço
        Private Const _meioProcessamento As MeioProcessamentoEnum = MeioProcessamentoEnum.PI

#End Region

#Region "Definição de Parâmetros"

        ''' <summary>
        ''' Stays Nothing when construction succeeds; otherwise it holds the single message of the
        ''' first check that failed.
        ''' </summary>
        Private _errors As String = Nothing

#End Region

#Region "Definição de Propriedades"

        ' Errors
        Public ReadOnly Property Errors As String
            Get
                Return Me._errors
            End Get
        End Property

        ' Serie
        Private _serie As String = Nothing
        Public ReadOnly Property Serie As String
            Get
                Return Me._serie
            End Get
        End Property

        ' TipoSerie
        Private _tipoSerie As Nullable(Of SerieTipoEnum) = Nothing
        Public ReadOnly Property TipoSerie As Nullable(Of SerieTipoEnum)
            Get
                Return Me._tipoSerie
            End Get
        End Property

        ' Classe da série (ClasseDoc)
        Private _classeDoc As Nullable(Of ClasseDocEnum) = Nothing
        Public ReadOnly Property ClasseDoc As Nullable(Of ClasseDocEnum)
            Get
                Return Me._classeDoc
            End Get
        End Property

        ' TipoDoc
        Private _tipoDoc As Nullable(Of TipoDocEnum) = Nothing
        Public ReadOnly Property TipoDoc As Nullable(Of TipoDocEnum)
            Get
                Return Me._tipoDoc
            End Get
        End Property

        ' NumInicialSeq
        Private _numInicialSeq As Nullable(Of Integer) = Nothing
        Public ReadOnly Property NumInicialSeq As Nullable(Of Integer)
            Get
                Return Me._numInicialSeq
            End Get
        End Property

        ' DataInicioPrevUtiliz
        Private _dataInicioPrevUtiliz As Nullable(Of Date) = Nothing
        Public ReadOnly Property DataInicioPrevUtiliz As Nullable(Of Date)
            Get
                Return Me._dataInicioPrevUtiliz
            End Get
        End Property

        ' MeioProcessamento
        Public ReadOnly Property MeioProcessamento As Nullable(Of MeioProcessamentoEnum)
            Get
                ' retorna sempre o Meio de Processamento definido por código
                ' ao ser ativada esta aplicação,
                ' independentemente de qualquer valor passado no argumento do construtor
                Return _meioProcessamento
            End Get
        End Property

#End Region

#Region "Constructores"

        ''' <summary>
        ''' Presence checks on all five arguments run before any format, length, range or character
        ''' rule, so a missing argument is reported ahead of a rule broken by another one; there is
        ''' no ClasseDoc or MeioProcessamento argument.
        ''' </summary>
        Public Sub New(ByVal serie As String,
                                                                           ByVal tipoSerie As Nullable(Of SerieTipoEnum),
                                                                           ByVal tipoDoc As Nullable(Of TipoDocEnum),
                                                                           ByVal numInicialSeq As Nullable(Of Integer),
                                                                           ByVal dataInicioPrevUtiliz As Nullable(Of Date))

            ' serie
            If IsNothing(serie) Then
                Me._errors = "o campo <Serie> é obrigatório!"
                Exit Sub
            End If

            ' tipoSerie
            If IsNothing(tipoSerie) Then
                Me._errors = "o campo <TipoSerie> é obrigatório!"
                Exit Sub
            End If

            ' tipoDoc
            If IsNothing(tipoDoc) Then
                Me._errors = "o campo <TipoDoc> é obrigatório!"
                Exit Sub
            End If

            ' numInicialSeq
            If IsNothing(numInicialSeq) Then
                Me._errors = "o campo <NumInicialSeq> é obrigatório!"
                Exit Sub
            End If

            ' dataInicioPrevUtiliz
            If IsNothing(dataInicioPrevUtiliz) Then
                Me._errors = "o campo <DataInicioPrevUtiliz> é obrigatório!"
                Exit Sub
            End If


            ' serie

            If serie.Trim().Length = 0 Then
                ' A serie made only of whitespace, such as three spaces, passes the null check but
                ' is rejected here with the same message as a missing one.
                Me._errors = "o campo <Serie> é obrigatório!"
                Exit Sub
            End If

            ' numInicialSeq

            If Not IsNumeric(numInicialSeq) Then
                Me._errors = "o campo <NumInicialSeq> tem que ser do tipo Numérico!"
                Exit Sub
            End If

            ' dataInicioPrevUtiliz

            If Not IsDate(dataInicioPrevUtiliz) Then
                Me._errors = "o campo <DataInicioPrevUtiliz> tem que ser do tipo Data!"
                Exit Sub
            End If

            ' Turns the held Integer into text so that Integer.TryParse below can check it.
            Dim strNumInicialSeq As String = CStr(numInicialSeq.Value)

            ' numInicialSeq tem que ser necessariamente um inteiro

            Dim outInteger As Integer = 0
            If Not Integer.TryParse(strNumInicialSeq, outInteger) Then
                Me._errors = "o campo <NumInicialSeq> tem que ser do tipo Inteiro!"
                Exit Sub
            End If

            ' cria validações

            If serie.Trim().Length > 35 Then
                ' Length is measured after Trim, so surrounding spaces do not count toward the
                ' 35-character limit in this check.
                Me._errors = "o campo <Serie> não pode conter mais que 35 caracteres!"
                Exit Sub
            End If

            ' Both bounds are inclusive, so 1 and Integer.MaxValue pass. numInicialSeq always has a
            ' value here because the null check above already returned.
            If numInicialSeq < 1 Or numInicialSeq > Integer.MaxValue Then
                Me._errors = "o campo <NumInicialSeq> está fora do intervalo permitido!"
                Exit Sub
            End If

            ' The window runs from today's midnight to midnight one year later, both inclusive:
            ' run on day D, a value of D at 00:00 or of D plus one year at 00:00 passes, while D
            ' minus one day or D plus one year at 08:00 fails; any time of day on D itself passes.
            If dataInicioPrevUtiliz.Value < New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0) Or
           dataInicioPrevUtiliz.Value > New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0).AddYears(1) Then
                Me._errors = "o campo <DataInicioPrevUtiliz> está fora do intervalo permitido!"
                Exit Sub
            End If

            ' Only ASCII letters, digits and the three separators dot, underscore and hyphen are
            ' allowed; the loop scans the untrimmed string, so any space, leading and trailing
            ' ones included, is rejected here.
            Dim permittedCharacters As String = "._-0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"

            For Each c As Char In serie

                If Not permittedCharacters.Contains(c) Then

                    Me._errors = "o campo <Serie> contém caracteres não permitidos!"
                    Exit Sub

                End If

            Next

            ' Whitespace was already rejected, so Trim leaves the string as it is; a value such as
            ' -A1 fails here.
            If serie.Trim().StartsWith(".") Or
           serie.Trim().StartsWith("_") Or
           serie.Trim().StartsWith("-") Then

                Me._errors = "o campo <Serie> não pode começar com caracteres separadores!"
                Exit Sub

            End If

            ' Mirrors the start check, so a value such as A1_ fails here.
            If serie.Trim().EndsWith(".") Or
           serie.Trim().EndsWith("_") Or
           serie.Trim().EndsWith("-") Then

                Me._errors = "o campo <Serie> não pode terminar com caracteres separadores!"
                Exit Sub

            End If

            ' The nine patterns cover every ordered pair of the three separators, so A.B-C passes
            ' while A.-B or A__B fails.
            If serie.Trim().IndexOf("._") <> -1 Or
           serie.Trim().IndexOf("..") <> -1 Or
           serie.Trim().IndexOf("__") <> -1 Or
           serie.Trim().IndexOf("--") <> -1 Or
           serie.Trim().IndexOf(".-") <> -1 Or
           serie.Trim().IndexOf("_.") <> -1 Or
           serie.Trim().IndexOf("_-") <> -1 Or
           serie.Trim().IndexOf("-.") <> -1 Or
           serie.Trim().IndexOf("-_") <> -1 Then

                Me._errors = "o campo <Serie> não pode conter dois separadores consecutivos!"
                Exit Sub

            End If

            ' preenche os campos
            Me._serie = serie
            ' These assignments run only after every check has passed, so an object that failed
            ' validation keeps Nothing in each value property.
            Me._tipoSerie = tipoSerie
            Me._tipoDoc = tipoDoc
            Me._numInicialSeq = numInicialSeq
            Me._dataInicioPrevUtiliz = dataInicioPrevUtiliz

            ' no caso do parâmetro tipoDoc ser diferente de NULO, é criada uma nova série
            ' de um tipo <26>Documento. Nesse caso o classeDoc é deduzido logo que o tipoDoc é
            ' sabido. O classeDoc depende directamente do tipoDoc e por isso deduz-se automaticamente

            If Not IsNothing(Me._tipoDoc) Then
                ' Reached only on success, where tipoDoc is already known to be present, so
                ' ClasseDoc is set here unless the type has no entry in the mapping, in which case
                ' it stays Nothing.
                Me._classeDoc = GetClasseDocByTipoDoc(Me._tipoDoc.Value)
            End If

        End Sub

#End Region

#Region "Métodos"

        ''' <summary>
        ''' Deduz e retorna a Classe de Documento (ClasseDoc) consoante o tipoDoc passado
        ''' </summary>
        Public Shared Function GetClasseDocByTipoDoc(ByVal tipoDoc As TipoDocEnum) As Nullable(Of ClasseDocEnum)

            If IsNothing(tipoDoc) Then
                Return Nothing
            End If

            ' Each listed document type maps to exactly one class; a type absent from every Case
            ' falls to Case Else and gives Nothing, which the constructor stores unchanged.
            Select Case tipoDoc

                Case TipoDocEnum.FT, TipoDocEnum.FS, TipoDocEnum.FR, TipoDocEnum.ND, TipoDocEnum.NC
                    Return ClasseDocEnum.SI

                Case TipoDocEnum.GR, TipoDocEnum.GT, TipoDocEnum.GA, TipoDocEnum.GC, TipoDocEnum.GD
                    Return ClasseDocEnum.MG

                Case TipoDocEnum.CM, TipoDocEnum.CC, TipoDocEnum.FC, TipoDocEnum.FO, TipoDocEnum.NE,
                     TipoDocEnum.OU, TipoDocEnum.OR, TipoDocEnum.PF, TipoDocEnum.RP, TipoDocEnum.RE,
                     TipoDocEnum.CS, TipoDocEnum.LD, TipoDocEnum.RA
                    Return ClasseDocEnum.WD

                Case TipoDocEnum.RC, TipoDocEnum.RG
                    Return ClasseDocEnum.PY

                Case Else
                    Return Nothing

            End Select

        End Function

#End Region

    End Class

End Namespace
