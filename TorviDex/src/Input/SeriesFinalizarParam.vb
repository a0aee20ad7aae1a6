' Validates and holds the parameters for finalizing a document series: series code, document type,
' validation code, last issued sequence number and an optional justification. The constructor runs
' a fixed chain of checks and stops at the first failure, writing one Portuguese message into
' Errors instead of throwing. Only when every check passes are the fields assigned and ClasseDoc
' derived from TipoDoc. The read-only properties then expose the result, so callers must inspect
' Errors before trusting the other values.
Imports TorviDex.SeriesWSProxy
Namespace Input
Public Class SeriesFinalizarParam
    ''' <summary>
    ''' Holds the single message from the first failed check; it stays Nothing only when the
    ''' constructor got through every check.
    ''' </summary>
    Private _errors As String = Nothing

    Private _serie As String = Nothing
    Private _tipoDoc As TipoDocEnum? = Nothing
    Private _classeDoc As ClasseDocEnum? = Nothing
    Private _codValidacaoSerie As String = Nothing
    Private _seqUltimoDocEmitido As Integer? = Nothing

    ''' <summary>
    ''' Holds either a trimmed, non-blank justification or Nothing; it never holds a blank string.
    ''' </summary>
    Private _justificacao As String = Nothing

    Public ReadOnly Property Errors As String
        Get
            Return _errors
        End Get
    End Property

    Public ReadOnly Property Serie As String
        Get
            Return _serie
        End Get
    End Property
    ''' <summary>
    ''' Not a constructor argument: it is computed from TipoDoc once all validation has passed.
    ''' </summary>
    Public ReadOnly Property ClasseDoc As ClasseDocEnum?
        Get
            Return _classeDoc
        End Get
    End Property
    Public ReadOnly Property TipoDoc As TipoDocEnum?
        Get
            Return _tipoDoc
        End Get
    End Property
    Public ReadOnly Property CodValidacaoSerie As String
        Get
            Return _codValidacaoSerie
        End Get
    End Property
    Public ReadOnly Property SeqUltimoDocEmitido As Integer?
        Get
            Return _seqUltimoDocEmitido
        End Get
    End Property

    Public ReadOnly Property Justificacao As String
        Get
            Return _justificacao
        End Get
    End Property
    ''' <summary>
    ''' True only when a non-blank justification was supplied, because blank input is stored as
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property JustificacaoSpecified As Boolean
        Get
            Return Not IsNothing(_justificacao)
        End Get
    End Property
    ''' <summary>
    ''' Gives callers an empty string in place of Nothing, so they can concatenate or serialize
    ''' without a null check.
    ''' </summary>
    Public ReadOnly Property JustificacaoToString As String
        Get
            Return If(IsNothing(_justificacao), String.Empty, _justificacao)
        End Get
    End Property
    ''' <summary>
    ''' All fields are assigned only after every check passes. On any failure, every property except
    ''' Errors stays Nothing and JustificacaoSpecified is False.
    ''' </summary>
    Public Sub New(serie As String, tipoDoc As TipoDocEnum?, codValidacaoSerie As String, seqUltimoDocEmitido As Integer?, Optional justificacao As String = Nothing)
        ' The Nothing checks run first so that the later Trim calls never run on a Nothing
        ' reference.
        If IsNothing(serie) Then
            Me._errors = "o campo <Serie> é obrigatório!"
            Return
        ElseIf IsNothing(tipoDoc) Then
            Me._errors = "o campo <TipoDoc> é obrigatório!"
            Return
        ElseIf IsNothing(codValidacaoSerie) Then
            Me._errors = "o campo <CodValidacaoSerie> é obrigatório!"
            Return
        ElseIf IsNothing(seqUltimoDocEmitido) Then
            Me._errors = "o campo <SeqUltimoDocEmitido> é obrigatório!"
            Return
        ElseIf serie.Trim.Length = 0 Then
            Me._errors = "o campo <Serie> é obrigatório!"
            Return
        ElseIf codValidacaoSerie.Trim.Length = 0 Then
            Me._errors = "o campo <CodValidacaoSerie> é obrigatório!"
            Return
        ElseIf Not IsNumeric(seqUltimoDocEmitido) Then
            Me._errors = "o campo <SeqUltimoDocEmitido> tem que ser do tipo Numérico!"
            Return
        ElseIf (Not Integer.TryParse(CType(seqUltimoDocEmitido, String), Nothing)) Then
            Me._errors = "o campo <SeqUltimoDocEmitido> tem que ser do tipo Inteiro!"
            Return
        ElseIf serie.Trim.Length > 35 Then
            Me._errors = "o campo <Serie> não pode conter mais que 35 caracteres!"
            Return
        ElseIf codValidacaoSerie.Trim.Length > 35 Then
            Me._errors = "o campo <CodValidacaoSerie> não pode conter mais que 35 caracteres!"
            Return
        ElseIf ((seqUltimoDocEmitido < 1) Or (seqUltimoDocEmitido > Integer.MaxValue)) Then
            Me._errors = "o campo <SeqUltimoDocEmitido> está fora do intervalo permitido!"
            Return
        End If

        ' Allowed characters are ASCII letters, digits and the three separators '.', '_' and '-'.
        ' The loop scans the untrimmed value, so a space anywhere fails here, e.g. " AB" or "A B".
        Dim caracteresPermitidos As String = "._-0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        For Each caracter As Char In serie
            If Not caracteresPermitidos.Contains(CStr(caracter)) Then
                Me._errors = "o campo <Serie> contém caracteres não permitidos!"
                Return
            End If
        Next

        ' Examples: "-A1" fails the start check, "A1." fails the end check, and "A.1-B" passes
        ' both.
        If serie.Trim.StartsWith(".") Or serie.Trim.StartsWith("_") Or serie.Trim.StartsWith("-") Then
            Me._errors = "o campo <Serie> não pode começar com caracteres separadores!"
            Return
        ElseIf serie.Trim.EndsWith(".") Or serie.Trim.EndsWith("_") Or serie.Trim.EndsWith("-") Then
            Me._errors = "o campo <Serie> não pode terminar com caracteres separadores!"
            Return
        ElseIf serie.Trim.IndexOf("._") <> -1 Or serie.Trim.IndexOf(".-") <> -1 _
            Or serie.Trim.IndexOf("..") <> -1 Or serie.Trim.IndexOf("__") <> -1 Or serie.Trim.IndexOf("--") <> -1 _
            Or serie.Trim.IndexOf("_.") <> -1 Or serie.Trim.IndexOf("_-") <> -1 _
            Or serie.Trim.IndexOf("-.") <> -1 Or serie.Trim.IndexOf("-_") <> -1 Then
            ' Rejects any two separators in a row, e.g. "A.-B" or "A..B".
            Me._errors = "o campo <Serie> não pode conter dois separadores consecutivos!"
            Return
        ElseIf Not IsNothing(justificacao) AndAlso justificacao.Trim.Length > 4000 Then
            Me._errors = "o campo <Justificacao> não pode conter mais que 4000 caracteres!"
            Return
        Else

            ' Atribuições:
            _serie = serie
            _tipoDoc = tipoDoc
            _codValidacaoSerie = codValidacaoSerie
            _seqUltimoDocEmitido = seqUltimoDocEmitido

            ' Determina a classe do documento (SI, MG, WD, PY) a partir do tipo de documento:
            If Not IsNothing(_tipoDoc) Then
                ' Maps FT-NC to SI, GR-GD to MG, CM-RA to WD and RC-RG to PY; any other value leaves
                ' ClasseDoc as Nothing while Errors stays Nothing.
                Select Case _tipoDoc
                    Case TipoDocEnum.FT
                        _classeDoc = ClasseDocEnum.SI

                    Case TipoDocEnum.FS
                        _classeDoc = ClasseDocEnum.SI

                    Case TipoDocEnum.FR
                        _classeDoc = ClasseDocEnum.SI

                    Case TipoDocEnum.ND
                        _classeDoc = ClasseDocEnum.SI

                    Case TipoDocEnum.NC
                        _classeDoc = ClasseDocEnum.SI

                    Case TipoDocEnum.GR
                        _classeDoc = ClasseDocEnum.MG

                    Case TipoDocEnum.GT
                        _classeDoc = ClasseDocEnum.MG

                    Case TipoDocEnum.GA
                        _classeDoc = ClasseDocEnum.MG

                    Case TipoDocEnum.GC
                        _classeDoc = ClasseDocEnum.MG

                    Case TipoDocEnum.GD
                        _classeDoc = ClasseDocEnum.MG

                    Case TipoDocEnum.CM
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.CC
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.FC
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.FO
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.NE
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.OU
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.[OR]
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.PF
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.RP
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.RE
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.CS
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.LD
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.RA
                        _classeDoc = ClasseDocEnum.WD

                    Case TipoDocEnum.RC
                        _classeDoc = ClasseDocEnum.PY

                    Case TipoDocEnum.RG
                        _classeDoc = ClasseDocEnum.PY

                End Select
            End If

            ' When no justification is passed, the field simply stays Nothing. A whitespace-only
            ' one is treated the same way, and this is not reported as an error.
            If Not IsNothing(justificacao) Then
                If justificacao.Trim.Length = 0 Then
                    ' Sai, mas atribui o campo _justificacao a Nothing:
                    Me._justificacao = Nothing
                    Return
                Else
                    ' Atribui o campo _justificacao uma string sem espaços no início e no fim 
                    ' a partir do valor de justificacao intruduzido:
                    Me._justificacao = justificacao.Trim
                End If
            End If

        End If
    End Sub
End Class
End Namespace
