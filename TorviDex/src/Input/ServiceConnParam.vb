Imports System.IO
Imports System.Text.RegularExpressions

Namespace Input

    ''' <summary>
    ''' Define o objecto de transporte de valores para efectuar a
    ''' ligação ao serviço
    ''' </summary>
    Public Class ServiceConnParam

#Region "Definição de Parâmetros"

        ''' <summary>
        ''' Has no initializer, so it stays Nothing when every check passes; otherwise it holds only
        ''' the message of the first check that failed.
        ''' </summary>
        Private _errors As String

#End Region

#Region "Definição de Propriedades"

        ' Errors
        Public ReadOnly Property Errors As String
            Get
                Return Me._errors
            End Get
        End Property

        ' URL
        Private _url As String = Nothing
        ''' <summary>
        ''' Like the other value properties, this returns Nothing whenever Errors is set, because
        ''' the fields are filled only at the end of a successful constructor.
        ''' </summary>
        Public ReadOnly Property Url As String
            Get
                Return Me._url
            End Get
        End Property

        ' Username
        Private _username As String = Nothing
        Public ReadOnly Property Username As String
            Get
                Return Me._username
            End Get
        End Property

        ' Password
        Private _password As String = Nothing
        Public ReadOnly Property Password As String
            Get
                Return Me._password
            End Get
        End Property

        ' PublicKeyFileName
        Private _publicKeyFileName As String = Nothing
        Public ReadOnly Property PublicKeyFileName As String
            Get
                Return Me._publicKeyFileName
            End Get
        End Property

        ' PrivateKeyFileName
        Private _privateKeyFileName As String = Nothing
        Public ReadOnly Property PrivateKeyFileName As String
            Get
                Return Me._privateKeyFileName
            End Get
        End Property

        ' PrivateKeyPassword
        Private _privateKeyPassword As String = Nothing
        Public ReadOnly Property PrivateKeyPassword As String
            Get
                Return Me._privateKeyPassword
            End Get
        End Property

#End Region

#Region "Constructores"

        ''' <summary>
        ''' Validation follows argument order and stops at the first failure, leaving Errors set and
        ''' every property Nothing. A null value and a blank value get different messages.
        ''' </summary>
        Public Sub New(ByVal url As String,
                       ByVal username As String,
                       ByVal password As String,
                       ByVal publicKeyFileName As String,
                       ByVal privateKeyFileName As String,
                       ByVal privateKeyPassword As String)


            ' IsNothing is true only for Nothing, not for an empty string, so "" passes here and
            ' gets the separate "vazio" message below.
            If IsNothing(url) Then
                Me._errors = "O campo <URL> não está preenchido e é obrigatório!"
                Exit Sub
            End If

            If url.Trim().Length = 0 Then
                Me._errors = "O campo <URL> está vazio e é obrigatório!"
                Exit Sub
            End If

            ' The URL is fully checked before the username is looked at, so a caller with several
            ' bad fields sees only the URL error. A URL with surrounding spaces passes the blank
            ' check above but fails here, because the pattern allows no whitespace.
            If Not _IsFormatoURLValido(url) Then
                Me._errors = "O campo <URL> contém um formato inválido!"
                Exit Sub
            End If

            ' Username with surrounding spaces passes and is stored untrimmed.
            If IsNothing(username) Then
                Me._errors = "O campo <Username> não está preenchido e é obrigatório!"
                Exit Sub
            End If

            If username.Trim().Length = 0 Then
                Me._errors = "O campo <Username> está vazio e é obrigatório!"
                Exit Sub
            End If

            If IsNothing(password) Then
                Me._errors = "O campo <Password> não está preenchido e é obrigatório!"
                Exit Sub
            End If

            ' Blank means empty or whitespace-only. A password with surrounding spaces passes and
            ' is stored unchanged.
            If password.Trim().Length = 0 Then
                Me._errors = "O campo <Password> está vazio e é obrigatório!"
                Exit Sub
            End If

            If IsNothing(publicKeyFileName) Then
                Me._errors = "O campo <PublicKeyFileName> não está preenchido e é obrigatório!"
                Exit Sub
            End If

            If publicKeyFileName.Trim().Length = 0 Then
                Me._errors = "O campo <PublicKeyFileName> está vazio e é obrigatório!"
                Exit Sub
            End If

            ' File.Exists returns False for a missing file, an invalid path or a file the caller
            ' has no permission to see. It only reflects the moment of construction, and the key
            ' file is not opened or read here.
            If Not File.Exists(publicKeyFileName) Then
                Me._errors = "O campo <PublicKeyFileName> está indisponível!"
                Exit Sub
            End If

            If IsNothing(privateKeyFileName) Then
                Me._errors = "O campo <PrivateKeyFileName> não está preenchido e é obrigatório!"
                Exit Sub
            End If

            If privateKeyFileName.Trim().Length = 0 Then
                Me._errors = "O campo <PrivateKeyFileName> está vazio e é obrigatório!"
                Exit Sub
            End If

            ' Same existence test as for the public key; both paths are checked independently, so
            ' the same file may be given for both.
            If Not File.Exists(privateKeyFileName) Then
                Me._errors = "O campo <PrivateKeyFileName> está indisponível!"
                Exit Sub
            End If

            If IsNothing(privateKeyPassword) Then
                Me._errors = "O campo <PrivateKeyPassword> não está preenchido e é obrigatório!"
                Exit Sub
            End If

            ' Whitespace-only counts as blank, matching the password rule above.
            If privateKeyPassword.Trim().Length = 0 Then
                Me._errors = "O campo <PrivateKeyPassword> está vazio e é obrigatório!"
                Exit Sub
            End If

            ' Reached only when all checks passed, so the six properties are set together or not
            ' at all; values are stored exactly as given, without trimming.
            Me._url = url
            Me._username = username
            Me._password = password
            Me._publicKeyFileName = publicKeyFileName
            Me._privateKeyFileName = privateKeyFileName
            Me._privateKeyPassword = privateKeyPassword

        End Sub

#End Region

#Region "Métodos Privados"

        ' verifica se a url possui um formato válido
        Private Function _IsFormatoURLValido(url As String) As Boolean

            Dim pattern = "\Ahttp(s)?://([\w+?\.\w+])+([a-zA-Z0-9\~\!\@\#\$\%\^\&\*\(\)_\-\=\+\\\/\?\.\:\;\'\,]*)?\z"

            ' url cannot be Nothing here, since the constructor's earlier checks already returned
            ' on null or blank input.
            If Regex.IsMatch(url, pattern) Then
                Return True
            Else
                Return False
            End If

        End Function

#End Region

    End Class

End Namespace
