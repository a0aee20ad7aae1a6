' Wraps four SOAP operations (registarSerie, consultarSeries, anularSerie, finalizarSerie) as
' typed methods on a SoapHttpClientProtocol proxy. The constructor fixes the endpoint URL, a
' client certificate and the security header object once; every later call reuses all three. Each
' method passes its arguments to Invoke in declaration order, and Invoke builds a document/literal
' wrapped SOAP envelope from the attributes. Invoke then deserializes the response into
' TorviDex.Output.SeriesResp. A SOAP fault from the service surfaces as an exception from Invoke
' rather than as a returned object.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace _Services
    
    ''' <summary>
    ''' The binding attribute names the port binding and XML namespace that the SOAP attributes on
    ''' each method refer to; the request and response wrappers below use the same namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SeriesWSPortBinding", [Namespace]:="http://at.gov.pt/")>  _
    Friend Class SeriesWSService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the object written into the SOAP header of every call; the constructor sets it and
        ''' the property can replace it.
        ''' </summary>
        Private _securityToken As TorviDex.Header.Security
        
        ''' <summary>
        ''' SoapHeaderAttribute looks up this member by the name "SecurityToken" through reflection
        ''' at call time, so renaming it or making it non-public breaks header serialization for all
        ''' four operations.
        ''' </summary>
        Public Property SecurityToken() As TorviDex.Header.Security
            Get
                Return Me._securityToken
            End Get
            Set
                ' Changing the token here affects every later call on this instance, because the
                ' header is read on each Invoke.
                Me._securityToken = value
            End Set
        End Property
        
        ''' <summary>
        ''' Configures the proxy once so callers need only pass business arguments to the operation
        ''' methods.
        ''' </summary>
        Public Sub New(url As String, cert As System.Security.Cryptography.X509Certificates.X509Certificate2, securityToken As TorviDex.Header.Security)
            MyBase.New
            ' Url is the inherited endpoint used by Invoke; without it the base class has no
            ' address to POST to.
            Me.Url = url
            ' The certificate is presented during the TLS handshake for every request this
            ' instance sends.
            Me.ClientCertificates.Add(cert)
            Me._securityToken = securityToken
        End Sub
        
        ''' <summary>
        ''' The empty string sets an empty SOAPAction; Wrapped style places the parameters inside an
        ''' element named after the method, and Unqualified form writes each child element without a
        ''' namespace prefix.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SecurityToken")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://at.gov.pt/", ResponseNamespace:="http://at.gov.pt/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function registarSerie(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> serie As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> tipoSerie As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> classeDoc As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> tipoDoc As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> numInicialSeq As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> dataInicioPrevUtiliz As Date, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> numCertSWFatur As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> meioProcessamento As String) As <System.Xml.Serialization.XmlElementAttribute("registarSerieResp", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> TorviDex.Output.SeriesResp
            ' Invoke matches this array to the method's parameters by position, so the order must
            ' equal the signature order. numInicialSeq and numCertSWFatur are strings typed
            ' xs:integer, so they should hold whole-number text such as "1". dataInicioPrevUtiliz
            ' is written as xs:date, so any time-of-day part is dropped.
            Dim results() As Object = Me.Invoke("registarSerie", New Object() {serie, tipoSerie, classeDoc, tipoDoc, numInicialSeq, dataInicioPrevUtiliz, numCertSWFatur, meioProcessamento})
            ' results(0) is the deserialized registarSerieResp element; the cast does not check
            ' its content.
            Return CType(results(0),TorviDex.Output.SeriesResp)
        End Function
        
        ''' <summary>
        ''' Every filter parameter is paired with a Boolean whose name ends in Specified. The
        ''' XmlSerializer uses that flag to decide whether the element is emitted, while XmlIgnore
        ''' keeps the flag itself out of the XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SecurityToken")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://at.gov.pt/", ResponseNamespace:="http://at.gov.pt/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function consultarSeries(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> serie As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> serieSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> tipoSerie As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> tipoSerieSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> classeDoc As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> classeDocSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> tipoDoc As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> tipoDocSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> codValidacaoSerie As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> codValidacaoSerieSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> dataRegistoDe As Date, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date"), System.Xml.Serialization.XmlIgnoreAttribute()> dataRegistoDeSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> dataRegistoAte As Date, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date"), System.Xml.Serialization.XmlIgnoreAttribute()> dataRegistoAteSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> estado As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> estadoSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> meioProcessamento As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> meioProcessamentoSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute("consultarSeriesResp", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> TorviDex.Output.SeriesResp
            ' For example, passing serieSpecified as False omits the serie element entirely, even
            ' if serie holds text. Passing True for dataRegistoDeSpecified sends dataRegistoDe as
            ' a date-only value. Value and flag must stay adjacent in this array, matching the
            ' signature.
            Dim results() As Object = Me.Invoke("consultarSeries", New Object() {serie, serieSpecified, tipoSerie, tipoSerieSpecified, classeDoc, classeDocSpecified, tipoDoc, tipoDocSpecified, codValidacaoSerie, codValidacaoSerieSpecified, dataRegistoDe, dataRegistoDeSpecified, dataRegistoAte, dataRegistoAteSpecified, estado, estadoSpecified, meioProcessamento, meioProcessamentoSpecified})
            ' The response element is consultarSeriesResp, yet it is mapped to the same SeriesResp
            ' type as the other operations.
            Return CType(results(0),TorviDex.Output.SeriesResp)
        End Function
        
        ''' <summary>
        ''' Unlike consultarSeries, no parameter here has a Specified flag. Every element is always
        ''' sent, including the Boolean declaracaoNaoEmissao, which defaults to False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SecurityToken")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://at.gov.pt/", ResponseNamespace:="http://at.gov.pt/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function anularSerie(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> serie As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> classeDoc As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> tipoDoc As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> codValidacaoSerie As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> motivo As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> declaracaoNaoEmissao As Boolean) As <System.Xml.Serialization.XmlElementAttribute("anularSerieResp", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> TorviDex.Output.SeriesResp
            ' The six values follow the signature order; a string argument set to Nothing is
            ' typically left out of the request by the serializer.
            Dim results() As Object = Me.Invoke("anularSerie", New Object() {serie, classeDoc, tipoDoc, codValidacaoSerie, motivo, declaracaoNaoEmissao})
            ' The result comes from the anularSerieResp element and is cast to SeriesResp.
            Return CType(results(0),TorviDex.Output.SeriesResp)
        End Function
        
        ''' <summary>
        ''' Only justificacao is optional; its element is sent only when justificacaoSpecified is
        ''' True. seqUltimoDocEmitido is a string serialized as xs:integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SecurityToken")>  _
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://at.gov.pt/", ResponseNamespace:="http://at.gov.pt/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function finalizarSerie(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> serie As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> classeDoc As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> tipoDoc As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> codValidacaoSerie As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> seqUltimoDocEmitido As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> justificacao As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlIgnoreAttribute()> justificacaoSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute("finalizarSerieResp", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> TorviDex.Output.SeriesResp
            ' justificacaoSpecified sits last, right after justificacao, as in the signature; it
            ' controls output but is never written itself.
            Dim results() As Object = Me.Invoke("finalizarSerie", New Object() {serie, classeDoc, tipoDoc, codValidacaoSerie, seqUltimoDocEmitido, justificacao, justificacaoSpecified})
            ' The finalizarSerieResp element is returned as SeriesResp, so callers handle all four
            ' operations' outcomes through one result type.
            Return CType(results(0),TorviDex.Output.SeriesResp)
        End Function
        
    End Class
    
End Namespace
