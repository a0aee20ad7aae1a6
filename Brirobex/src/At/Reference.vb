' Client for a SOAP document-literal web service that submits one transport document
' (StockMovement) and returns a StockMovementResponse. DocumentosTransporte is built with user
' credentials and a client certificate and keeps a SecurityHeader. Its UsernameToken is rebuilt by
' BuildCredentials right before each call, and then SoapHttpClientProtocol.Invoke serializes the
' request with XmlSerializer according to the attributes on the data classes. BuildCredentials
' encrypts the password and a UTC timestamp with a fresh random 16-byte key, and sends that key
' encrypted with the RSA public key of a certificate file read from the application folder. The
' remaining classes are plain serializable holders whose attributes fix element names, namespaces
' and which optional values are written.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace At

    ''' <summary>
    ''' SoapHttpClientProtocol subclass whose single operation sends its request through Invoke
    ''' under the binding declared here.
    ''' </summary>
    <System.Web.Services.WebServiceBindingAttribute(Name:="documentosTransporteSOAP", [Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/")>  _
    Public Class DocumentosTransporte
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Header object sent with each call; the SoapHeader attribute on envioDocumentoTransporte
        ''' refers to the SecurityHeader property by name, so renaming that property breaks the
        ''' header binding.
        ''' </summary>
        Private securityHeaderField As SecurityHeader

        ''' <summary>
        ''' Port number kept as text because it is concatenated straight into Url in the
        ''' constructor.
        ''' </summary>
        Private Porta As String

        ''' <summary>
        ''' Public because SoapHttpClientProtocol reads the header through this member during
        ''' Invoke; setting it to Nothing makes envioDocumentoTransporte throw on its
        ''' BuildCredentials call.
        ''' </summary>
        Public Property SecurityHeader() As SecurityHeader
            Get
                Return Me.securityHeaderField
            End Get
            Set
                Me.securityHeaderField = value
            End Set
        End Property

        ''' <summary>
        ''' Sets the endpoint, builds the security header from the plain credentials and attaches
        ''' the certificate that HTTPS offers as client certificate; nothing is encrypted until the
        ''' first call.
        ''' </summary>
        Public Sub New(ByVal AtUsername As String, ByVal AtPassword As String, ByVal Certificado As System.Security.Cryptography.X509Certificates.X509Certificate)
            MyBase.New()
            Porta = "401"
            ' The endpoint is the service host with Porta inserted as the port, then the service
            ' path; changing Porta later has no effect because Url is already built.
            Me.Url = "https://servicos.portaldasfinancas.gov.pt:" & Porta & "/sgdtws/documentosTransporte"
            Me.securityHeaderField = New SecurityHeader(AtUsername, AtPassword)
            Me.ClientCertificates.Add(Certificado)
        End Sub

        ''' <summary>
        ''' Sends one StockMovement as the bare literal body element and returns the deserialized
        ''' response; every call rebuilds the token first, so each request carries a new key, nonce
        ''' and timestamp without the caller calling BuildCredentials.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SecurityHeader"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function envioDocumentoTransporte(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/")> ByVal envioDocumentoTransporteRequestElem As StockMovement) As <System.Xml.Serialization.XmlElementAttribute("envioDocumentoTransporteResponseElem", [Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/")> StockMovementResponse
            ' Must run before Invoke, because the header is serialized during Invoke and must
            ' already hold the freshly encrypted password and creation time.
            Me.securityHeaderField.BuildCredentials()
            ' Invoke returns the output values as an object array; element 0 is the return value,
            ' cast to the type named by the XmlElement on the return.
            Return CType(Me.Invoke("envioDocumentoTransporte", New Object() {envioDocumentoTransporteRequestElem})(0), StockMovementResponse)
        End Function
    End Class

    ''' <summary>
    ''' Request body; every element is unqualified, so only the root element carries the service
    ''' namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/")>  _
    Public Class StockMovement
        
        Private taxRegistrationNumberField As String
        
        Private companyNameField As String
        
        Private companyAddressField As AddressStructurePT
        
        Private documentNumberField As String
        
        Private aTCUDField As String
        
        Private aTDocCodeIDField As String
        
        Private movementStatusField As MovementStatus
        
        Private movementDateField As Date
        
        Private movementTypeField As MovementType
        
        Private itemField As String
        
        Private itemElementNameField As ItemChoiceType
        
        Private customerAddressField As AddressStructurePT
        
        Private customerNameField As String
        
        Private addressToField As AddressStructurePT
        
        Private addressFromField As AddressStructurePT
        
        Private movementEndTimeField As Date
        
        Private movementEndTimeFieldSpecified As Boolean
        
        Private movementStartTimeField As Date
        
        Private vehicleIDField As String
        
        Private lineField() As Line
        
        ''' <summary>
        ''' Held as text but declared xs:integer, so the string is written as given and has to be a
        ''' plain integer literal to fit the schema.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")>  _
        Public Property TaxRegistrationNumber() As String
            Get
                Return Me.taxRegistrationNumberField
            End Get
            Set
                Me.taxRegistrationNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CompanyName() As String
            Get
                Return Me.companyNameField
            End Get
            Set
                Me.companyNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CompanyAddress() As AddressStructurePT
            Get
                Return Me.companyAddressField
            End Get
            Set
                Me.companyAddressField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property DocumentNumber() As String
            Get
                Return Me.documentNumberField
            End Get
            Set
                Me.documentNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ATCUD() As String
            Get
                Return Me.aTCUDField
            End Get
            Set
                Me.aTCUDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ATDocCodeID() As String
            Get
                Return Me.aTDocCodeIDField
            End Get
            Set
                Me.aTDocCodeIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property MovementStatus() As MovementStatus
            Get
                Return Me.movementStatusField
            End Get
            Set
                Me.movementStatusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType date makes XmlSerializer write only the date part; any time of day is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
        Public Property MovementDate() As Date
            Get
                Return Me.movementDateField
            End Get
            Set
                Me.movementDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property MovementType() As MovementType
            Get
                Return Me.movementTypeField
            End Get
            Set
                Me.movementTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' One slot written as either CustomerTaxID or SupplierTaxID; XmlSerializer takes the
        ''' element name from ItemElementName, so that property must be set to match whose tax id
        ''' Item holds.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CustomerTaxID", GetType(String), [Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.Xml.Serialization.XmlElementAttribute("SupplierTaxID", GetType(String), [Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As String
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As ItemChoiceType
            Get
                Return Me.itemElementNameField
            End Get
            Set
                Me.itemElementNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CustomerAddress() As AddressStructurePT
            Get
                Return Me.customerAddressField
            End Get
            Set
                Me.customerAddressField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CustomerName() As String
            Get
                Return Me.customerNameField
            End Get
            Set
                Me.customerNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property AddressTo() As AddressStructurePT
            Get
                Return Me.addressToField
            End Get
            Set
                Me.addressToField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property AddressFrom() As AddressStructurePT
            Get
                Return Me.addressFromField
            End Get
            Set
                Me.addressFromField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when MovementEndTimeSpecified is True, by XmlSerializer's Specified-suffix
        ''' convention; setting this property alone sends nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property MovementEndTime() As Date
            Get
                Return Me.movementEndTimeField
            End Get
            Set
                Me.movementEndTimeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Defaults to False, so an end time is left out unless the caller also sets this flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MovementEndTimeSpecified() As Boolean
            Get
                Return Me.movementEndTimeFieldSpecified
            End Get
            Set
                Me.movementEndTimeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' No Specified companion, so this element is always written and carries Date.MinValue if
        ''' never set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property MovementStartTime() As Date
            Get
                Return Me.movementStartTimeField
            End Get
            Set
                Me.movementStartTimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property VehicleID() As String
            Get
                Return Me.vehicleIDField
            End Get
            Set
                Me.vehicleIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each array item becomes its own Line element with no wrapping element; Nothing writes no
        ''' Line elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Line", [Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Line() As Line()
            Get
                Return Me.lineField
            End Get
            Set
                Me.lineField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Address block reused for company, customer, origin and destination addresses of a
    ''' StockMovement.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/")>  _
    Public Class AddressStructurePT
        
        Private addressdetailField As String
        
        Private cityField As String
        
        Private postalCodeField As String
        
        Private countryField As String
        
        ''' <summary>
        ''' Country starts as PT; XmlSerializer also runs this constructor when reading, so an
        ''' address without a Country element keeps PT.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.countryField = "PT"
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Addressdetail() As String
            Get
                Return Me.addressdetailField
            End Get
            Set
                Me.addressdetailField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property PostalCode() As String
            Get
                Return Me.postalCodeField
            End Get
            Set
                Me.postalCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/")>  _
    Public Class ResponseStatus
        
        Private returnCodeField As String
        
        Private returnMessageField As String
        
        ''' <summary>
        ''' Declared xs:integer but kept as a string, so it holds the digits exactly as received
        ''' rather than a number.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")>  _
        Public Property ReturnCode() As String
            Get
                Return Me.returnCodeField
            End Get
            Set
                Me.returnCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ReturnMessage() As String
            Get
                Return Me.returnMessageField
            End Get
            Set
                Me.returnMessageField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/")>  _
    Public Class StockMovementResponse
        
        Private responseStatusField() As ResponseStatus
        
        Private documentNumberField As String
        
        Private aTCUDField As String
        
        Private aTDocCodeIDField As String
        
        ''' <summary>
        ''' Repeated ResponseStatus elements map to this array with no wrapper; if none arrive it
        ''' stays Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ResponseStatus", [Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ResponseStatus() As ResponseStatus()
            Get
                Return Me.responseStatusField
            End Get
            Set
                Me.responseStatusField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property DocumentNumber() As String
            Get
                Return Me.documentNumberField
            End Get
            Set
                Me.documentNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ATCUD() As String
            Get
                Return Me.aTCUDField
            End Get
            Set
                Me.aTCUDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ATDocCodeID() As String
            Get
                Return Me.aTDocCodeIDField
            End Get
            Set
                Me.aTDocCodeIDField = value
            End Set
        End Property
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/")>  _
    Public Class OrderReferences
        
        Private originatingONField As String
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property OriginatingON() As String
            Get
                Return Me.originatingONField
            End Get
            Set
                Me.originatingONField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One goods line of a StockMovement, serialized inside its own Line element.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/")>  _
    Public Class Line
        
        Private orderReferencesField() As OrderReferences
        
        Private productDescriptionField As String
        
        ''' <summary>
        ''' Quantity and UnitPrice are Decimal with no Specified flag, so both are always written,
        ''' as 0 when unset.
        ''' </summary>
        Private quantityField As Decimal
        
        Private unitOfMeasureField As String
        
        Private unitPriceField As Decimal
        
        ''' <summary>
        ''' Repeated OrderReferences elements directly under Line; Nothing writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("OrderReferences", [Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property OrderReferences() As OrderReferences()
            Get
                Return Me.orderReferencesField
            End Get
            Set
                Me.orderReferencesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ProductDescription() As String
            Get
                Return Me.productDescriptionField
            End Get
            Set
                Me.productDescriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Quantity() As Decimal
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property UnitOfMeasure() As String
            Get
                Return Me.unitOfMeasureField
            End Get
            Set
                Me.unitOfMeasureField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property UnitPrice() As Decimal
            Get
                Return Me.unitPriceField
            End Get
            Set
                Me.unitPriceField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous call: the raw result array plus the error,
    ''' cancellation flag and user state handed to the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class envioDocumentoTransporteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only this assembly creates it; the results array is stored as given and read
        ''' only when Result is requested.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary throws when the call failed or was cancelled, so results(0) is
        ''' only cast on success.
        ''' </summary>
        Public ReadOnly Property Result() As StockMovementResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),StockMovementResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Serialized as the Security header element in the WS-Security secext namespace; only public
    ''' members are written, so the plain username, password and certificate path stay out of the
    ''' XML and only UsernameToken is sent.
    ''' </summary>
    <System.Xml.Serialization.XmlRootAttribute("Security", [Namespace]:="http://schemas.xmlsoap.org/ws/2002/12/secext", IsNullable:=False)>  _
    Public Class SecurityHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        Private usernameTokenField As UsernameToken

        Private atUsernameField As String

        Private atPasswordField As String

        ''' <summary>
        ''' Path to the certificate whose public key encrypts the per-call key; both constructors
        ''' build it from the startup folder, so the file must sit beside the executable.
        ''' </summary>
        Private strChavePublica As String

        Public Property UsernameToken() As UsernameToken
            Get
                Return Me.usernameTokenField
            End Get
            Set
                Me.usernameTokenField = value
            End Set
        End Property

        ''' <summary>
        ''' Parameterless form lets XmlSerializer create the header; it leaves the credentials
        ''' empty, so BuildCredentials on such an instance has no password text to encrypt.
        ''' </summary>
        Public Sub New()
            MyBase.New
            strChavePublica = Application.StartupPath & "\ChaveCifraPublicaAT2027.cer"
            Me.UsernameToken = New UsernameToken()
        End Sub

        ''' <summary>
        ''' Keeps the plain credentials privately until BuildCredentials turns them into token
        ''' values.
        ''' </summary>
        Public Sub New(ByVal AtUsername As String, ByVal AtPassword As String)
            MyBase.New
            strChavePublica = Application.StartupPath & "\ChaveCifraPublicaAT2027.cer"
            Me.UsernameToken = New UsernameToken()
            Me.atUsernameField = AtUsername
            Me.atPasswordField = AtPassword
        End Sub

        ''' <summary>
        ''' Fills UsernameToken for one request: Username in plain, Password and Created encrypted
        ''' with a new random 16-byte key, and Nonce holding that key encrypted with the RSA public
        ''' key, so only the holder of the matching private key can read Password and Created. The
        ''' token is overwritten in place on each call.
        ''' </summary>
        Public Sub BuildCredentials()
            With Me.UsernameToken
                ' Upper bound 15 gives 16 bytes, a 128-bit key; the same array serves as key, IV
                ' and RSA plaintext.
                Dim symmetricKey(15) As Byte
                ' Filled from a cryptographic random generator so every call gets an unpredictable
                ' key.
                Using rng As New RNGCryptoServiceProvider()
                    rng.GetBytes(symmetricKey)
                End Using
                .Username = Me.atUsernameField
                ' SymmetricAlgorithm.Create returns the platform's default algorithm; both
                ' encryptors below come from this one instance, so password and timestamp share
                ' key and settings.
                Using cipher As SymmetricAlgorithm = SymmetricAlgorithm.Create()
                    cipher.Key = symmetricKey
                    cipher.IV = symmetricKey
                    cipher.Mode = CipherMode.ECB
                    ' Text goes through StreamWriter (UTF-8 without BOM) into the CryptoStream;
                    ' the inner Usings must close before ToArray so the final padded block is
                    ' flushed. Example: a 10-character ASCII password is 10 bytes, padded to one
                    ' 16-byte block, giving 24 Base64 characters.
                    Using passwordStream As New MemoryStream()
                        Using passwordCrypto As New CryptoStream(passwordStream, cipher.CreateEncryptor(cipher.Key, cipher.IV), CryptoStreamMode.Write)
                            Using passwordWriter As New StreamWriter(passwordCrypto)
                                passwordWriter.Write(Me.atPasswordField)
                            End Using
                        End Using
                        ' Read after the writer chain is disposed; MemoryStream.ToArray still
                        ' works once the CryptoStream has closed it.
                        .Password = Convert.ToBase64String(passwordStream.ToArray())
                    End Using
                    Using createdStream As New MemoryStream()
                        Using createdCrypto As New CryptoStream(createdStream, cipher.CreateEncryptor(cipher.Key, cipher.IV), CryptoStreamMode.Write)
                            Using createdWriter As New StreamWriter(createdCrypto)
                                ' The "s" pattern gives 19 characters of UTC date and time and Z
                                ' marks it as UTC; the 20 bytes pad to 32, so Created is 44 Base64
                                ' characters.
                                createdWriter.Write(DateTime.UtcNow.ToString("s") & "Z")
                            End Using
                        End Using
                        .Created = Convert.ToBase64String(createdStream.ToArray())
                    End Using
                End Using
                ' The certificate file is opened on every call; a missing or unreadable file
                ' throws here, after Password and Created are already overwritten.
                Using rsa As New RSACryptoServiceProvider(), certificate As New X509Certificate2(strChavePublica)
                    ' Copies only the public parameters of the certificate key into a fresh RSA
                    ' provider, since only encryption is needed.
                    rsa.FromXmlString(certificate.PublicKey.Key.ToXmlString(False))
                    ' False selects PKCS#1 v1.5 padding instead of OAEP; the ciphertext is as long
                    ' as the key modulus (256 bytes for a 2048-bit key) before Base64.
                    .Nonce = Convert.ToBase64String(rsa.Encrypt(symmetricKey, False))
                End Using
            End With
        End Sub
    End Class
    
    ''' <summary>
    ''' Container for the four token values; BuildCredentials overwrites all of them on each call,
    ''' and they are serialized under the Security header.
    ''' </summary>
    Public Class UsernameToken
        
        Private usernameField As String
        
        Private passwordField As String
        
        Private nonceField As String
        
        Private createdField As String
        
        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
        
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        Public Property Nonce() As String
            Get
                Return Me.nonceField
            End Get
            Set
                Me.nonceField = value
            End Set
        End Property
        
        Public Property Created() As String
            Get
                Return Me.createdField
            End Get
            Set
                Me.createdField = value
            End Set
        End Property
    End Class
    
End Namespace
