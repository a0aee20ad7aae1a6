Imports System.Xml.Serialization

Namespace Output
    ''' <summary>
    ''' Holds one document series read from an XML web-service response, as read/write properties
    ''' that XmlSerializer fills. Codes arrive as plain strings. Read-only *Enum properties
    ''' translate them on every read into a SeriesWSProxy enum member, falling back to a fixed
    ''' default for Nothing or any unlisted code. XmlSerializer skips read-only properties, so the
    ''' enum views are never written to or read from XML. ToString turns the raw fields into a
    ''' multi-line text block.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://at.gov.pt/")>  _
    Public Class SeriesInfo
        
        Private _serie As String
        
        ''' <summary>
        ''' Raw code exactly as received; tipoSerieEnum derives its enum view from this field
        ''' without changing it, so the two can disagree for an unknown code.
        ''' </summary>
        Private _tipoSerie As String
        
        ''' <summary>
        ''' Stored untouched like _tipoSerie; only classeDocEnum interprets it.
        ''' </summary>
        Private _classeDoc As String
        
        Private _tipoDoc As String
        
        Private _numInicialSeq As String
        
        ''' <summary>
        ''' Date is a value type, so when the element is absent this keeps Date.MinValue rather than
        ''' being empty.
        ''' </summary>
        Private _dataInicioPrevUtiliz As Date
        
        Private _seqUltimoDocEmitido As String
        
        Private _meioProcessamento As String
        
        Private _numCertSWFatur As String
        
        Private _codValidacaoSerie As String
        
        Private _dataRegisto As Date
        
        Private _estado As String
        
        Private _motivoEstado As String
        
        Private _justificacao As String
        
        Private _dataEstado As Date
        
        Private _nifComunicou As String
        
        ''' <summary>
        ''' Unqualified means the element name is written without a namespace, even though the type
        ''' itself is in one; every serialised property here uses this form.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property serie() As String
            Get
                Return Me._serie
            End Get
            Set
                Me._serie = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setters accept any string; an unrecognised code is not rejected and only shows up as the
        ''' fallback value in the matching enum property.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property tipoSerie() As String
            Get
                Return Me._tipoSerie
            End Get
            Set
                Me._tipoSerie = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property classeDoc() As String
            Get
                Return Me._classeDoc
            End Get
            Set
                Me._classeDoc = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property tipoDoc() As String
            Get
                Return Me._tipoDoc
            End Get
            Set
                Me._tipoDoc = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType integer on a String property: XmlSerializer writes and reads the text unchanged
        ''' under the xs:integer schema type, with no conversion to a numeric type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")>  _
        Public Property numInicialSeq() As String
            Get
                Return Me._numInicialSeq
            End Get
            Set
                Me._numInicialSeq = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType date keeps only the calendar part: the time of day is dropped when writing and
        ''' reads back as midnight.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
        Public Property dataInicioPrevUtiliz() As Date
            Get
                Return Me._dataInicioPrevUtiliz
            End Get
            Set
                Me._dataInicioPrevUtiliz = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same integer-as-text mapping as numInicialSeq.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")>  _
        Public Property seqUltimoDocEmitido() As String
            Get
                Return Me._seqUltimoDocEmitido
            End Get
            Set
                Me._seqUltimoDocEmitido = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property meioProcessamento() As String
            Get
                Return Me._meioProcessamento
            End Get
            Set
                Me._meioProcessamento = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same integer-as-text mapping as numInicialSeq.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")>  _
        Public Property numCertSWFatur() As String
            Get
                Return Me._numCertSWFatur
            End Get
            Set
                Me._numCertSWFatur = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property codValidacaoSerie() As String
            Get
                Return Me._codValidacaoSerie
            End Get
            Set
                Me._codValidacaoSerie = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only, like dataInicioPrevUtiliz.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
        Public Property dataRegisto() As Date
            Get
                Return Me._dataRegisto
            End Get
            Set
                Me._dataRegisto = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property estado() As String
            Get
                Return Me._estado
            End Get
            Set
                Me._estado = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property motivoEstado() As String
            Get
                Return Me._motivoEstado
            End Get
            Set
                Me._motivoEstado = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property justificacao() As String
            Get
                Return Me._justificacao
            End Get
            Set
                Me._justificacao = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike the other two dates this one has no DataType, so it is written as a full
        ''' xs:dateTime, time of day included.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property dataEstado() As Date
            Get
                Return Me._dataEstado
            End Get
            Set
                Me._dataEstado = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property nifComunicou() As String
            Get
                Return Me._nifComunicou
            End Get
            Set
                Me._nifComunicou = value
            End Set
        End Property
        
        ''' <summary>
        ''' Recomputed from _tipoSerie on every read. Nothing and unlisted codes both give N, so a
        ''' result of N does not show whether the field was set; e.g. "F" gives F, while "X" gives
        ''' N.
        ''' </summary>
        Public ReadOnly Property tipoSerieEnum() As SeriesWSProxy.SerieTipoEnum
            Get
                If IsNothing(Me._tipoSerie) Then
                    Return SeriesWSProxy.SerieTipoEnum.N
                Else
                    ' Matching is against the whole string, so padded text such as "F " falls
                    ' through to the default.
                    Select Case Me._tipoSerie
                        Case "N"
                            Return SeriesWSProxy.SerieTipoEnum.N
                        Case "F"
                            Return SeriesWSProxy.SerieTipoEnum.F
                        Case "R"
                            Return SeriesWSProxy.SerieTipoEnum.R
                        Case Else
                            Return SeriesWSProxy.SerieTipoEnum.N
                    End Select
                End If
            End Get
        End Property
        
        ''' <summary>
        ''' Same pattern as tipoSerieEnum, with SI as the fallback for Nothing or an unknown code
        ''' such as "AB".
        ''' </summary>
        Public ReadOnly Property classeDocEnum() As SeriesWSProxy.ClasseDocEnum
            Get
                If IsNothing(Me._classeDoc) Then
                    Return SeriesWSProxy.ClasseDocEnum.SI
                Else
                    Select Case Me._classeDoc
                        Case "SI"
                            Return SeriesWSProxy.ClasseDocEnum.SI
                        Case "MG"
                            Return SeriesWSProxy.ClasseDocEnum.MG
                        Case "WD"
                            Return SeriesWSProxy.ClasseDocEnum.WD
                        Case "PY"
                            Return SeriesWSProxy.ClasseDocEnum.PY
                        Case Else
                            Return SeriesWSProxy.ClasseDocEnum.SI
                    End Select
                End If
            End Get
        End Property
        
        ''' <summary>
        ''' Maps each of the 25 listed two-letter codes to the enum member of the same name; Nothing
        ''' and anything else fall back to FT, so "ZZ" reads as FT.
        ''' </summary>
        Public ReadOnly Property tipoDocEnum() As SeriesWSProxy.TipoDocEnum
            Get
                If IsNothing(Me._tipoDoc) Then
                    Return SeriesWSProxy.TipoDocEnum.FT
                Else
                    ' Whole-string match: lower-case or space-padded input such as "FT " lands in
                    ' Case Else and becomes FT.
                    Select Case Me._tipoDoc
                        Case "FT"
                            Return SeriesWSProxy.TipoDocEnum.FT
                        Case "FS"
                            Return SeriesWSProxy.TipoDocEnum.FS
                        Case "FR"
                            Return SeriesWSProxy.TipoDocEnum.FR
                        Case "ND"
                            Return SeriesWSProxy.TipoDocEnum.ND
                        Case "NC"
                            Return SeriesWSProxy.TipoDocEnum.NC
                        Case "GR"
                            Return SeriesWSProxy.TipoDocEnum.GR
                        Case "GT"
                            Return SeriesWSProxy.TipoDocEnum.GT
                        Case "GA"
                            Return SeriesWSProxy.TipoDocEnum.GA
                        Case "GC"
                            Return SeriesWSProxy.TipoDocEnum.GC
                        Case "GD"
                            Return SeriesWSProxy.TipoDocEnum.GD
                        Case "CM"
                            Return SeriesWSProxy.TipoDocEnum.CM
                        Case "CC"
                            Return SeriesWSProxy.TipoDocEnum.CC
                        Case "FC"
                            Return SeriesWSProxy.TipoDocEnum.FC
                        Case "FO"
                            Return SeriesWSProxy.TipoDocEnum.FO
                        Case "NE"
                            Return SeriesWSProxy.TipoDocEnum.NE
                        Case "OU"
                            Return SeriesWSProxy.TipoDocEnum.OU
                        Case "OR"
                            Return SeriesWSProxy.TipoDocEnum.OR
                        Case "PF"
                            Return SeriesWSProxy.TipoDocEnum.PF
                        Case "RP"
                            Return SeriesWSProxy.TipoDocEnum.RP
                        Case "RE"
                            Return SeriesWSProxy.TipoDocEnum.RE
                        Case "CS"
                            Return SeriesWSProxy.TipoDocEnum.CS
                        Case "LD"
                            Return SeriesWSProxy.TipoDocEnum.LD
                        Case "RA"
                            Return SeriesWSProxy.TipoDocEnum.RA
                        Case "RC"
                            Return SeriesWSProxy.TipoDocEnum.RC
                        Case "RG"
                            Return SeriesWSProxy.TipoDocEnum.RG
                        Case Else
                            Return SeriesWSProxy.TipoDocEnum.FT
                    End Select
                End If
            End Get
        End Property
        
        ''' <summary>
        ''' Fallback is PI for Nothing or any code other than PI, PF and OM.
        ''' </summary>
        Public ReadOnly Property meioProcessamentoEnum() As SeriesWSProxy.MeioProcessamentoEnum
            Get
                If IsNothing(Me._meioProcessamento) Then
                    Return SeriesWSProxy.MeioProcessamentoEnum.PI
                Else
                    Select Case Me._meioProcessamento
                        Case "PI"
                            Return SeriesWSProxy.MeioProcessamentoEnum.PI
                        Case "PF"
                            Return SeriesWSProxy.MeioProcessamentoEnum.PF
                        Case "OM"
                            Return SeriesWSProxy.MeioProcessamentoEnum.OM
                        Case Else
                            Return SeriesWSProxy.MeioProcessamentoEnum.PI
                    End Select
                End If
            End Get
        End Property
        
        ''' <summary>
        ''' Fallback is A; only A, N and F are recognised, so "X" reads as A.
        ''' </summary>
        Public ReadOnly Property estadoEnum() As SeriesWSProxy.SerieEstadoEnum
            Get
                If IsNothing(Me._estado) Then
                    Return SeriesWSProxy.SerieEstadoEnum.A
                Else
                    Select Case Me._estado
                        Case "A"
                            Return SeriesWSProxy.SerieEstadoEnum.A
                        Case "N"
                            Return SeriesWSProxy.SerieEstadoEnum.N
                        Case "F"
                            Return SeriesWSProxy.SerieEstadoEnum.F
                        Case Else
                            Return SeriesWSProxy.SerieEstadoEnum.A
                    End Select
                End If
            End Get
        End Property
        
        Public ReadOnly Property motivoEstadoEnum() As SeriesWSProxy.MotivoAnulacaoEnum
            Get
                If IsNothing(Me._motivoEstado) Then
                    Return SeriesWSProxy.MotivoAnulacaoEnum.ER
                Else
                    Select Case Me._estado
                        Case "ER"
                            Return SeriesWSProxy.MotivoAnulacaoEnum.ER
                        Case Else
                            Return SeriesWSProxy.MotivoAnulacaoEnum.ER
                    End Select
                End If
            End Get
        End Property
        
        ''' <summary>
        ''' Builds a block of "Label: value" lines between two lines of = signs, each ending in
        ''' CRLF. Nothing strings concatenate as empty text. The Date fields go through VB's
        ''' Date-to-String conversion, which follows the current culture.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "====================" & vbCrLf & _
            "Serie: " & Me._serie & vbCrLf & _
            "TipoSerie: " & Me._tipoSerie & vbCrLf & _
            "TipoSerieEnum: " & Me._tipoSerie & vbCrLf & _
            "ClasseDoc: " & Me._classeDoc & vbCrLf & _
            "ClasseDocEnum: " & Me._classeDoc & vbCrLf & _
            "TipoDoc: " & Me._tipoDoc & vbCrLf & _
            "TipoDocEnum: " & Me._tipoDoc & vbCrLf & _
            "NumInicialSeq: " & Me._numInicialSeq & vbCrLf & _
            "DataInicioPrevUtiliz: " & Me._dataInicioPrevUtiliz & vbCrLf & _
            "SeqUltimoDocEmitido: " & Me._seqUltimoDocEmitido & vbCrLf & _
            "MeioProcessamento: " & Me._meioProcessamento & vbCrLf & _
            "MeioProcessamentoEnum: " & Me._meioProcessamento & vbCrLf & _
            "NumCertSWFatur: " & Me._numCertSWFatur & vbCrLf & _
            "CodValidacaoSerie: " & Me._codValidacaoSerie & vbCrLf & _
            "DataRegisto: " & Me._dataRegisto & vbCrLf & _
            "Estado: " & Me._estado & vbCrLf & _
            "EstadoEnum: " & Me._estado & vbCrLf & _
            "MotivoEstado: " & Me._motivoEstado & vbCrLf & _
            "MotivoEstadoEnum: " & Me._motivoEstado & vbCrLf & _
            "Justificacao: " & Me._justificacao & vbCrLf & _
            "DataEstado: " & Me._dataEstado & vbCrLf & _
            "NifComunicou: " & Me._nifComunicou & vbCrLf & _
            "====================" & vbCrLf
        End Function
    End Class
    
End Namespace
