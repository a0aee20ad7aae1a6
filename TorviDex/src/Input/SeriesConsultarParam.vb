' Holds the filter criteria for a series query and checks them once, in the constructor, before
' any of them are kept. The constructor runs its checks in a fixed order and stops at the first
' failure. It then writes one Portuguese message to _errors and returns before the field
' assignments at its end, so a rejected instance exposes that message while every filter stays
' Nothing. Callers read Errors first. When Errors is Nothing, the Specified properties tell which
' filters were given, and the ToString and ToDate properties supply empty strings or open date
' bounds for the ones that were not.
Namespace Input

    Public Class SeriesConsultarParam
        ''' <summary>
        ''' Nothing for an accepted instance; otherwise it holds the message of the first check that
        ''' failed.
        ''' </summary>
        Private _errors As String = Nothing
        ''' <summary>
        ''' Each filter field stays Nothing unless the constructor passes every check, so Nothing
        ''' means either the filter was not given or the instance was rejected.
        ''' </summary>
        Private _serie As String = Nothing
        Private _tipoSerie As SeriesWSProxy.SerieTipoEnum? = Nothing
        Private _classeDoc As SeriesWSProxy.ClasseDocEnum? = Nothing
        Private _tipoDoc As SeriesWSProxy.TipoDocEnum? = Nothing
        Private _codValidacaoSerie As String = Nothing
        Private _dataRegistoDe As DateTime? = Nothing
        Private _dataRegistoAte As DateTime? = Nothing
        Private _estado As SeriesWSProxy.SerieEstadoEnum? = Nothing
        Private _meioProcessamento As SeriesWSProxy.MeioProcessamentoEnum? = Nothing
        Public ReadOnly Property Errors() As String
            Get
                Return _errors
            End Get
        End Property
        Public ReadOnly Property Serie() As String
            Get
                Return _serie
            End Get
        End Property
        Public ReadOnly Property TipoSerie() As SeriesWSProxy.SerieTipoEnum?
            Get
                Return _tipoSerie
            End Get
        End Property
        Public ReadOnly Property ClasseDoc() As SeriesWSProxy.ClasseDocEnum?
            Get
                Return _classeDoc
            End Get
        End Property
        Public ReadOnly Property TipoDoc() As SeriesWSProxy.TipoDocEnum?
            Get
                Return _tipoDoc
            End Get
        End Property
        Public ReadOnly Property CodValidacaoSerie() As String
            Get
                Return _codValidacaoSerie
            End Get
        End Property
        Public ReadOnly Property DataRegistoDe() As DateTime?
            Get
                Return _dataRegistoDe
            End Get
        End Property
        Public ReadOnly Property DataRegistoAte() As DateTime?
            Get
                Return _dataRegistoAte
            End Get
        End Property
        Public ReadOnly Property Estado() As SeriesWSProxy.SerieEstadoEnum?
            Get
                Return _estado
            End Get
        End Property
        Public ReadOnly Property MeioProcessamento() As SeriesWSProxy.MeioProcessamentoEnum?
            Get
                Return _meioProcessamento
            End Get
        End Property
        ''' <summary>
        ''' These are presence tests on the stored fields. A blank or whitespace-only Serie goes
        ''' through the constructor unchecked and is stored, so SerieSpecified is True for "" as
        ''' well.
        ''' </summary>
        Public ReadOnly Property SerieSpecified() As Boolean
            Get
                Return Not IsNothing(_serie)
            End Get
        End Property
        Public ReadOnly Property TipoSerieSpecified() As Boolean
            Get
                Return Not IsNothing(_tipoSerie)
            End Get
        End Property
        Public ReadOnly Property ClasseDocSpecified() As Boolean
            Get
                Return Not IsNothing(_classeDoc)
            End Get
        End Property
        Public ReadOnly Property TipoDocSpecified() As Boolean
            Get
                Return Not IsNothing(_tipoDoc)
            End Get
        End Property
        Public ReadOnly Property CodValidacaoSerieSpecified() As Boolean
            Get
                Return Not IsNothing(_codValidacaoSerie)
            End Get
        End Property
        Public ReadOnly Property DataRegistoDeSpecified() As Boolean
            Get
                Return Not IsNothing(_dataRegistoDe)
            End Get
        End Property
        Public ReadOnly Property DataRegistoAteSpecified() As Boolean
            Get
                Return Not IsNothing(_dataRegistoAte)
            End Get
        End Property
        Public ReadOnly Property EstadoSpecified() As Boolean
            Get
                Return Not IsNothing(_estado)
            End Get
        End Property
        Public ReadOnly Property MeioProcessamentoSpecified() As Boolean
            Get
                Return Not IsNothing(_meioProcessamento)
            End Get
        End Property
        ''' <summary>
        ''' Returns the empty string when unset, so callers can use the value without a null check.
        ''' The enum variants below return the enum member name.
        ''' </summary>
        Public ReadOnly Property SerieToString() As String
            Get
                If IsNothing(_serie) Then
                    Return String.Empty
                End If
                Return _serie
            End Get
        End Property
        Public ReadOnly Property TipoSerieToString() As String
            Get
                If IsNothing(_tipoSerie) Then
                    Return String.Empty
                End If
                Return _tipoSerie.ToString()
            End Get
        End Property
        Public ReadOnly Property ClasseDocToString() As String
            Get
                If IsNothing(_classeDoc) Then
                    Return String.Empty
                End If
                Return _classeDoc.ToString()
            End Get
        End Property
        Public ReadOnly Property TipoDocToString() As String
            Get
                If IsNothing(_tipoDoc) Then
                    Return String.Empty
                End If
                Return _tipoDoc.ToString()
            End Get
        End Property
        Public ReadOnly Property CodValidacaoSerieToString() As String
            Get
                If IsNothing(_codValidacaoSerie) Then
                    Return String.Empty
                End If
                Return _codValidacaoSerie
            End Get
        End Property
        ''' <summary>
        ''' An unset lower bound becomes Date.MinValue, which no date precedes, so a range test
        ''' against it accepts every date from the start.
        ''' </summary>
        Public ReadOnly Property DataRegistoDeToDate() As DateTime
            Get
                If IsNothing(_dataRegistoDe) Then
                    Return Date.MinValue
                End If
                Return _dataRegistoDe.Value
            End Get
        End Property
        ''' <summary>
        ''' An unset upper bound becomes Date.MaxValue, mirroring DataRegistoDeToDate and keeping
        ''' the range open at the top.
        ''' </summary>
        Public ReadOnly Property DataRegistoAteToDate() As DateTime
            Get
                If IsNothing(_dataRegistoAte) Then
                    Return Date.MaxValue
                End If
                Return _dataRegistoAte.Value
            End Get
        End Property
        Public ReadOnly Property EstadoToString() As String
            Get
                If IsNothing(_estado) Then
                    Return String.Empty
                End If
                Return _estado.ToString()
            End Get
        End Property
        Public ReadOnly Property MeioProcessamentoToString() As String
            Get
                If IsNothing(_meioProcessamento) Then
                    Return String.Empty
                End If
                Return _meioProcessamento.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Every parameter is optional, so New() with no arguments yields an instance with no
        ''' filters and no error. Each Return below skips the assignments at the end, so any new
        ''' check must set _errors before returning and stay ahead of those assignments.
        ''' </summary>
        Public Sub New(Optional ByVal serie As String = Nothing,
                       Optional ByVal tipoSerie As SeriesWSProxy.SerieTipoEnum? = Nothing,
                       Optional ByVal classeDoc As SeriesWSProxy.ClasseDocEnum? = Nothing,
                       Optional ByVal tipoDoc As SeriesWSProxy.TipoDocEnum? = Nothing,
                       Optional ByVal codValidacaoSerie As String = Nothing,
                       Optional ByVal dataRegistoDe As DateTime? = Nothing,
                       Optional ByVal dataRegistoAte As DateTime? = Nothing,
                       Optional ByVal estado As SeriesWSProxy.SerieEstadoEnum? = Nothing,
                       Optional ByVal meioProcessamento As SeriesWSProxy.MeioProcessamentoEnum? = Nothing)

            ' A Nothing or whitespace-only Serie skips all Serie checks.
            If Not IsNothing(serie) AndAlso serie.Trim.Length > 0 Then
                ' The limit applies to the trimmed text: 36 letters fail, while 35 letters with
                ' surrounding spaces pass this step.
                If serie.Trim.Length > 35 Then
                    _errors = "O campo <Serie> não pode conter mais que 35 caracteres!"
                    Return
                End If
                Dim chars As String = "._-0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
                ' This loop walks the untrimmed value, so a leading or trailing space is reported
                ' here as a disallowed character before the separator checks run. Only ASCII
                ' letters, digits and the three separators . _ - pass.
                For Each character As Char In serie
                    If Not chars.Contains(character) Then
                        _errors = "O campo <Serie> contém caracteres não permitidos!"
                        Return
                    End If
                Next
                ' With the character set already enforced, this check and the next require the
                ' first and last characters to be a letter or digit; for example "-A1" and "A1."
                ' both fail.
                If serie.Trim.StartsWith(".") Or serie.Trim.StartsWith("_") Or serie.Trim.StartsWith("-") Then
                    _errors = "O campo <Serie> não pode começar com caracteres separadores!"
                    Return
                End If
                If serie.Trim.EndsWith(".") Or serie.Trim.EndsWith("_") Or serie.Trim.EndsWith("-") Then
                    _errors = "O campo <Serie> não pode terminar com caracteres separadores!"
                    Return
                End If
                ' Every pair of separators is listed, so "A..B" and "A--B" also fail this check.
                If serie.Trim.IndexOf("._") <> -1 Or
                        serie.Trim.IndexOf("..") <> -1 Or
                        serie.Trim.IndexOf("__") <> -1 Or
                        serie.Trim.IndexOf("--") <> -1 Or
                        serie.Trim.IndexOf(".-") <> -1 Or
                            serie.Trim.IndexOf("_.") <> -1 Or
                                serie.Trim.IndexOf("_-") <> -1 Or
                                    serie.Trim.IndexOf("-.") <> -1 Or
                                        serie.Trim.IndexOf("-_") <> -1 Then
                    _errors = "O campo <Serie> não pode conter dois separadores consecutivos!"
                    Return
                End If
            End If

            ' The validation code must be 8 to 35 characters long after trimming. "ABC1234" (7
            ' characters) fails, while a whitespace-only value skips the check.
            If Not IsNothing(codValidacaoSerie) AndAlso codValidacaoSerie.Trim.Length > 0 Then
                If codValidacaoSerie.Trim.Length < 8 Then
                    _errors = "O campo <CodValidacaoSerie> não pode conter menos que 8 caracteres!"
                    Return
                ElseIf codValidacaoSerie.Trim.Length > 35 Then
                    _errors = "O campo <CodValidacaoSerie> não pode conter mais que 35 caracteres!"
                    Return
                End If
            End If

            ' Each date must lie within ten years either side of today, measured when the instance
            ' is built. The same value can therefore be accepted now and rejected later; a date
            ' eleven years back fails.
            If Not IsNothing(dataRegistoDe) AndAlso IsDate(dataRegistoDe) Then
                If dataRegistoDe < Date.Today.AddYears(-10) Or
                        dataRegistoDe > Date.Today.AddYears(10) Then
                    _errors = "O campo <DataRegistoDe> está fora do intervalo permitido!"
                    Return
                End If
            End If
            If Not IsNothing(dataRegistoAte) AndAlso IsDate(dataRegistoAte) Then
                If dataRegistoAte < Date.Today.AddYears(-10) Or
                        dataRegistoAte > Date.Today.AddYears(10) Then
                    _errors = "O campo <DataRegistoAte> está fora do intervalo permitido!"
                    Return
                End If
            End If
            ' Their order is checked only when both bounds are given. Equal dates pass, since only
            ' a start strictly after the end is rejected.
            If Not IsNothing(dataRegistoDe) And Not IsNothing(dataRegistoAte) Then
                If IsDate(dataRegistoDe) And IsDate(dataRegistoAte) Then
                    If dataRegistoDe > dataRegistoAte Then
                        _errors = "O campo <DataRegistoAte> não pode ser inferior ao campo <DataRegistoDe>!"
                        Return
                    End If
                End If
            End If

            ' Validações cruzadas ClasseDoc e TipoDoc
            If Not IsNothing(classeDoc) And Not IsNothing(tipoDoc) Then
                ' Each listed document type requires one document class; for example, FT with MG
                ' fails while FT with SI passes. A TipoDoc not named in any Case is accepted with
                ' any ClasseDoc, and when either value is missing no pairing is checked.
                Select Case tipoDoc
                    Case SeriesWSProxy.TipoDocEnum.FT,
                         SeriesWSProxy.TipoDocEnum.FS,
                         SeriesWSProxy.TipoDocEnum.FR,
                         SeriesWSProxy.TipoDocEnum.ND,
                         SeriesWSProxy.TipoDocEnum.NC
                        ' All four groups use the same message, so it does not say which class was
                        ' expected.
                        If Not classeDoc = SeriesWSProxy.ClasseDocEnum.SI Then
                            _errors = "O campo <ClasseDoc> não é compatível com o campo <TipoDoc>!"
                            Return
                        End If
                    Case SeriesWSProxy.TipoDocEnum.GR,
                         SeriesWSProxy.TipoDocEnum.GT,
                         SeriesWSProxy.TipoDocEnum.GA,
                         SeriesWSProxy.TipoDocEnum.GC,
                         SeriesWSProxy.TipoDocEnum.GD
                        If Not classeDoc = SeriesWSProxy.ClasseDocEnum.MG Then
                            _errors = "O campo <ClasseDoc> não é compatível com o campo <TipoDoc>!"
                            Return
                        End If
                    Case SeriesWSProxy.TipoDocEnum.CM,
                         SeriesWSProxy.TipoDocEnum.CC,
                         SeriesWSProxy.TipoDocEnum.FC,
                         SeriesWSProxy.TipoDocEnum.FO,
                         SeriesWSProxy.TipoDocEnum.NE,
                         SeriesWSProxy.TipoDocEnum.OU,
                         SeriesWSProxy.TipoDocEnum.[OR],
                         SeriesWSProxy.TipoDocEnum.PF,
                         SeriesWSProxy.TipoDocEnum.RP,
                         SeriesWSProxy.TipoDocEnum.RE,
                         SeriesWSProxy.TipoDocEnum.CS,
                         SeriesWSProxy.TipoDocEnum.LD,
                         SeriesWSProxy.TipoDocEnum.RA
                        If Not classeDoc = SeriesWSProxy.ClasseDocEnum.WD Then
                            _errors = "O campo <ClasseDoc> não é compatível com o campo <TipoDoc>!"
                            Return
                        End If
                    Case SeriesWSProxy.TipoDocEnum.RC,
                         SeriesWSProxy.TipoDocEnum.RG
                        If Not classeDoc = SeriesWSProxy.ClasseDocEnum.PY Then
                            _errors = "O campo <ClasseDoc> não é compatível com o campo <TipoDoc>!"
                            Return
                        End If
                End Select
            End If

            ' These assignments are reached only when every check above passed. Values are stored
            ' exactly as passed, so Serie and CodValidacaoSerie keep any surrounding spaces that
            ' the length checks trimmed away.
            _serie = serie
            _tipoSerie = tipoSerie
            _classeDoc = classeDoc
            _tipoDoc = tipoDoc
            _codValidacaoSerie = codValidacaoSerie
            _dataRegistoDe = dataRegistoDe
            _dataRegistoAte = dataRegistoAte
            _estado = estado
            _meioProcessamento = meioProcessamento

        End Sub

    End Class

End Namespace
