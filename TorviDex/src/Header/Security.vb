Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.IO

Namespace Header
    
    ''' <summary>
    ''' Builds a SOAP security header whose UsernameToken carries the username as given, plus the
    ''' password and a UTC creation time encrypted with a fresh symmetric key. The parameterised
    ''' constructor runs _Crypt once. It reads an RSA public key from a certificate file, encrypts
    ''' the password and timestamp, RSA-encrypts the symmetric key bytes, and keeps all three as
    ''' Base64 in private fields. Those fields are then copied into the token as Password, Created
    ''' and Nonce. No exception leaves _Crypt: the message goes to Errors and the three values stay
    ''' Nothing, so callers should check Errors before sending the header.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.xmlsoap.org/ws/2002/12/secext"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.xmlsoap.org/ws/2002/12/secext", IsNullable:=false)>  _
    Public Class Security
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Base64 ciphertext of the password, written only by _Crypt and copied into
        ''' UsernameToken.Password.
        ''' </summary>
        Private _passwordCrypt As String
        
        Private _createdCrypt As String
        
        ''' <summary>
        ''' Base64 of the RSA-encrypted symmetric key bytes; a receiver must decrypt this first
        ''' before it can read Password and Created.
        ''' </summary>
        Private _nonceCrypt As String

        ''' <summary>
        ''' Exception message from the last _Crypt run, or Nothing when that run succeeded.
        ''' </summary>
        Private _errors As String
        
        Private _usernameToken As UsernameToken
        
        Public ReadOnly Property Errors() As String
            Get
                Return Me._errors
            End Get
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property UsernameToken() As UsernameToken
            Get
                Return Me._usernameToken
            End Get
            Set
                Me._usernameToken = value
            End Set
        End Property
        
        ''' <summary>
        ''' Creates the token up front so the other constructor can assign its members directly;
        ''' XmlSerializer also needs this parameterless constructor to rebuild the header.
        ''' </summary>
        Public Sub New()
            Me._usernameToken = New UsernameToken
        End Sub

        Public Sub New(serviceConnParam as TorviDex.Input.ServiceConnParam)
            ' Chains to New() first; without it _usernameToken would be Nothing and the Username
            ' assignment would throw.
            Me.New

            ' Inizializatio UsernameToken
            Me._usernameToken.Username = serviceConnParam.Username

            ' Must run before the three copies below, because it is what fills the private crypt
            ' fields.
            Me._Crypt(serviceConnParam.Password, serviceConnParam.PublicKeyFileName)

            ' After a failed _Crypt these copies store Nothing, so the serialised token has no
            ' Password, Nonce or Created elements.
            Me._usernameToken.Password = Me._passwordCrypt
            Me._usernameToken.Nonce = Me._nonceCrypt
            Me._usernameToken.Created = Me._createdCrypt
        End Sub
        
        Private Sub _Crypt(password as String, publicKeyFileName as String)

            ''''''''''''''''''''''''''''''''''''''''''''
            ' RETURN ALL DATE CRYPTED
            ''''''''''''''''''''''''''''''''''''''''''''

            Me._errors = Nothing
            ' Reset together with _errors so that a failure part-way through never leaves values
            ' from an earlier run.
            Me._passwordCrypt = Nothing
            Me._createdCrypt = Nothing
            Me._nonceCrypt = Nothing

            Try
                ''''''''''''''''''''''''''''''''''''''''''''''''''
                ' LOAD RSA PUBLIC KEY
                ''''''''''''''''''''''''''''''''''''''''''''''''''

                dim pcertificate as new X509Certificate2(publicKeyFileName)
                ' Exports only the public parameters (false) as XML text, which later feeds a
                ' separate RSACryptoServiceProvider.
                dim RSAPuK as String = pcertificate.PublicKey.Key.ToXmlString(false)
                pcertificate.Reset()

                ''''''''''''''''''''''''''''''''''''''''''''''''''
                ' CRYPT DATA
                ''''''''''''''''''''''''''''''''''''''''''''''''''

                ' 1 - CRYPT: PASSWORD, CREATED
                ''''''''''''''''''''''''''''''''''''''''''''''''''
                ' create symmetric key
                '''''''''''''''''''''''''''''''''''''''''''''''''''
                dim symKey as new RijndaelManaged()
                symKey.GenerateKey()
                symKey.Mode = CipherMode.ECB
                symKey.Padding = PaddingMode.PKCS7
            
                ' create symetric cripty var
                '''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim sc As SymmetricAlgorithm = SymmetricAlgorithm.Create()
                ' Both the key and the IV of sc are set to the 16 bytes of symKey.IV, giving a
                ' 128-bit key; these are the bytes later wrapped with RSA.
                sc.Key = symKey.IV
                sc.IV = symKey.IV
                ' ECB encrypts each block on its own and ignores the IV; sc keeps its default
                ' PKCS7 padding, so every ciphertext is a whole number of blocks.
                sc.Mode = CipherMode.ECB
            
                ' crypt PASSWWORD
                '''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim ms As New MemoryStream 'Define ms which is a memory stream to hold things
                ' Each value gets its own encryptor and MemoryStream, so the two ciphertexts are
                ' independent.
                Dim cs As New CryptoStream(ms, sc.CreateEncryptor(sc.Key, sc.IV), CryptoStreamMode.Write)
                ' Disposing the writer closes the CryptoStream, which flushes the final padded
                ' block into ms; reading ms before this would miss it. StreamWriter encodes the
                ' text as UTF-8 without a byte order mark.
                Using sw As New StreamWriter(cs)
                    sw.Write(password)
                End Using
                
                ' crypt CREATED
                '''''''''''''''''''''''''''''''''''''''''''''''''''
                dim sCreated as String = DateTime.Now.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ss.ff") & "Z"

                ' The timestamp encrypted here keeps two fraction digits by truncation, so a time
                ' of 14:05:09.374 UTC ends in T14:05:09.37Z.
                Dim ms1 As New MemoryStream 'Define ms which is a memory stream to hold things
                Dim cs1 As New CryptoStream(ms1, sc.CreateEncryptor(sc.Key, sc.IV), CryptoStreamMode.Write) 'A new cryptostream whcih encrypts the ms crytpo stream using the sc symmetric cypher
                Using sw1 As New StreamWriter(cs1) 'takes txt as string and writes into cs
                    sw1.Write(sCreated)
                End Using


                ' 2 - CRYPT SYMMETRIC KEY
                ''''''''''''''''''''''''''''''''''''''''''''''''''

                dim RSA as new RSACryptoServiceProvider()
                RSA.FromXmlString(RSAPuK)
                ' false selects PKCS#1 v1.5 padding over OAEP; the output is as long as the
                ' modulus, e.g. 256 bytes for a 2048-bit key, which becomes 344 Base64 characters.
                dim symKeyEncryp() as Byte = RSA.Encrypt(sc.Key, false)
                ' Keys are wiped only after Encrypt has read sc.Key; clearing sc earlier would
                ' lose the bytes to wrap.
                RSA.Clear()
                sc.Clear()
                symKey.Clear()
                
                ''''''''''''''''''''''''''''''''''''''''''''''''''
                ' CONVERTION VARS TO STRING TO RETURN
                ''''''''''''''''''''''''''''''''''''''''''''''''''

                me._passwordCrypt = Convert.ToBase64String(ms.ToArray())
                ' MemoryStream.ToArray still returns the data after the Using blocks have closed
                ' the streams.
                me._createdCrypt  = Convert.ToBase64String(ms1.ToArray())
                me._nonceCrypt    = Convert.ToBase64String(symKeyEncryp)
            
            Catch ex as Exception
                ' The three fields are assigned only at the end, so a failure anywhere earlier
                ' leaves all of them Nothing.
                _errors = ex.Message
            End Try
        End Sub
    End Class
        
    ''' <summary>
    ''' XmlElement Order fixes the serialised sequence as Username, Password, Nonce, Created.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://schemas.xmlsoap.org/ws/2002/12/secext")>  _
    Public Class UsernameToken
        
        Private _usernameField As String
        
        Private _passwordField As String
        
        Private _nonceField As String
        
        Private _createdField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Username() As String
            Get
                Return Me._usernameField
            End Get
            Set
                Me._usernameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Password() As String
            Get
                Return Me._passwordField
            End Get
            Set
                Me._passwordField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Nonce() As String
            Get
                Return Me._nonceField
            End Get
            Set
                Me._nonceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Created() As String
            Get
                Return Me._createdField
            End Get
            Set
                Me._createdField = value
            End Set
        End Property

        ''' <summary>
        ''' Setting the fields to nothing matches their default, so a new token serialises with no
        ''' child elements until values are assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._usernameField = nothing
            Me._passwordField = nothing
            Me._nonceField = nothing
            Me._createdField = nothing
        End Sub
    End Class
    
End Namespace
