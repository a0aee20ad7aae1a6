' Validates the inputs for annulling a document series and derives the document class from the
' document type. The constructor runs its checks in a fixed order and stops at the first failure.
' It records that failure's message in Errors and leaves Serie, TipoDoc, CodValidacaoSerie,
' DeclaracaoNaoEmissao and ClasseDoc as Nothing. If every check passes, Errors stays Nothing, the
' arguments are stored and ClasseDoc is chosen from TipoDoc.
Imports SeriesWSProxy

Namespace Input
Public Class SeriesAnularParam
 ''' <summary>
 ''' Holds only the message of the first rule that failed.
 ''' </summary>
 Private _errors As String = Nothing
 Public ReadOnly Property Errors As String
  Get
   Return _errors
  End Get
 End Property

 Private _serie As String = Nothing
 Public ReadOnly Property Serie As String
  Get
   Return _serie
  End Get
 End Property

 Private _tipoDoc As TipoDocEnum? = Nothing
 ''' <summary>
 ''' Never supplied by the caller. It is set at the end of the constructor from TipoDoc and stays
 ''' Nothing if TipoDoc falls in none of the groups.
 ''' </summary>
 Private _classeDoc As ClasseDocEnum? = Nothing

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

 Private _codValidacaoSerie As String = Nothing
 Public ReadOnly Property CodValidacaoSerie As String
  Get
   Return _codValidacaoSerie
  End Get
 End Property

 Private _motivo As MotivoAnulacaoEnum = Nothing
 Public ReadOnly Property Motivo As MotivoAnulacaoEnum?
  Get
   Return _motivo
  End Get
 End Property

 Private _declaracaoNaoEmissao As Boolean? = Nothing
 Public ReadOnly Property DeclaracaoNaoEmissao As Boolean?
  Get
   Return _declaracaoNaoEmissao
  End Get
 End Property

 ''' <summary>
 ''' For example, serie "AB..1" passes the length and character checks, then fails the
 ''' consecutive-separator rule, and nothing is stored.
 ''' </summary>
 Sub New(serie As String, tipoDoc As TipoDocEnum?, codValidacaoSerie As String, motivo As MotivoAnulacaoEnum, declaracaoNaoEmissao As Boolean)
  If IsNothing(serie) Then
   _errors = "o campo <Serie> é obrigatório!"
   Return
  End If

  If IsNothing(tipoDoc) Then
   _errors = "o campo <TipoDoc> é obrigatório!"
   Return
  End If

  If IsNothing(codValidacaoSerie) Then
   _errors = "o campo <CodValidacaoSerie> é obrigatório!"
   Return
  End If

  If IsNothing(motivo) Then
   _errors = "o campo <Motivo> é obrigatório!"
   Return
  End If

  If IsNothing(declaracaoNaoEmissao) Then
   _errors = "o campo <DeclaracaoNaoEmissao> é obrigatório!"
   Return
  End If

  ' Blank checks use the trimmed text, so "   " counts as empty. The untrimmed argument is what
  ' gets stored later.
  If serie.Trim().Length = 0 Then
   _errors = "o campo <Serie> é obrigatório!"
   Return
  End If

  If codValidacaoSerie.Trim().Length = 0 Then
   _errors = "o campo <CodValidacaoSerie> é obrigatório!"
   Return
  End If

  ' The 35-character limit applies to the trimmed length.
  If serie.Trim().Length > 35 Then
   _errors = "o campo <Serie> não pode conter mais que 35 caracteres!"
   Return
  End If

  If codValidacaoSerie.Trim().Length > 35 Then
   _errors = "o campo <CodValidacaoSerie> não pode conter mais que 35 caracteres!"
   Return
  End If

  ' Only ASCII letters, digits and the three separators are allowed. The loop walks the untrimmed
  ' string, so any space, including a leading or trailing one, is rejected here.
  Dim allowedChars = "._-0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"

  For Each c In serie
   If Not allowedChars.Contains(c) Then
    _errors = "o campo <Serie> contém caracteres não permitidos!"
    Return
   End If
  Next

  ' Together with the next two checks, separators may only sit between letters or digits. For
  ' example, "A.B-1" passes, while ".AB", "AB_" and "A.-B" fail.
  If serie.Trim().StartsWith(".") Or serie.Trim().StartsWith("_") Or serie.Trim().StartsWith("-") Then
   _errors = "o campo <Serie> não pode começar com caracteres separadores!"
   Return
  End If

  If serie.Trim().EndsWith(".") Or serie.Trim().EndsWith("_") Or serie.Trim().EndsWith("-") Then
   _errors = "o campo <Serie> não pode terminar com caracteres separadores!"
   Return
  End If

  ' Every pair of separators is rejected, "..", "__" and "--" included.
  If serie.Trim().IndexOf("._") <> -1 Or
   serie.Trim().IndexOf("..") <> -1 Or
   serie.Trim().IndexOf("__") <> -1 Or
   serie.Trim().IndexOf("--") <> -1 Or
   serie.Trim().IndexOf(".-") <> -1 Or
   serie.Trim().IndexOf("_.") <> -1 Or
   serie.Trim().IndexOf("_-") <> -1 Or
   serie.Trim().IndexOf("-.") <> -1 Or
   serie.Trim().IndexOf("-_") <> -1 Then

   _errors = "o campo <Serie> não pode conter dois separadores consecutivos!"
   Return
  End If

  ' Only True passes. False ends validation with an error.
  If Not declaracaoNaoEmissao.Equals(True) Then
   _errors = "o campo <DeclaracaoNaoEmissao> tem que ser Verdadeiro!"
   Return
  End If

  ' Fields are assigned only after every check has passed, so a failed object exposes none of the
  ' inputs.
  _serie = serie
  _tipoDoc = tipoDoc
  _codValidacaoSerie = codValidacaoSerie
  _motivo = motivo
  _declaracaoNaoEmissao = declaracaoNaoEmissao

  'se chegar aqui então a classeDocumento já pode ser determinada pela tipoDoc
  If Not IsNothing(_tipoDoc) Then
   ' Each Select tests one group and returns on a match. For example, GT skips the first group and
   ' gets MG from the second.
   Select Case _tipoDoc
    Case TipoDocEnum.FT,
        TipoDocEnum.FS,
         TipoDocEnum.FR,
          TipoDocEnum.ND,
            TipoDocEnum.NC

     _classeDoc = ClasseDocEnum.SI
     Return
   End Select

   Select Case _tipoDoc
    Case TipoDocEnum.GR,
       TipoDocEnum.GT,
        TipoDocEnum.GA,
         TipoDocEnum.GC,
          TipoDocEnum.GD

     _classeDoc = ClasseDocEnum.MG
     Return
   End Select

   Select Case _tipoDoc
    Case TipoDocEnum.CM,
       TipoDocEnum.CC,
        TipoDocEnum.FC,
         TipoDocEnum.FO,
          TipoDocEnum.NE,
           TipoDocEnum.OU,
            TipoDocEnum.[OR],
             TipoDocEnum.PF,
              TipoDocEnum.RP,
               TipoDocEnum.RE,
                TipoDocEnum.CS,
                 TipoDocEnum.LD,
                  TipoDocEnum.RA

     _classeDoc = ClasseDocEnum.WD
     Return
   End Select

   ' RC and RG map to PY. Any type not listed in these four groups leaves ClasseDoc as Nothing.
   Select Case _tipoDoc
    Case TipoDocEnum.RC,
     TipoDocEnum.RG

     _classeDoc = ClasseDocEnum.PY
     Return
   End Select
  End If
 End Sub

End Class
End Namespace
