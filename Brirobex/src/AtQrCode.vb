' Builds a delimited key/value text from a set of string fields and draws it as a QR code, which
' is either returned as PNG bytes or written to a file. An instance starts either from a
' documentoCb or pagamentoAutoCliCb record, where _loadAndValidateDatabase decides whether
' _loadAtQrCodeData runs, or from a caller-filled AtQrCodeData that is accepted after its Nothing
' fields are blanked. GetMessageText joins the non-empty fields in a fixed order using the
' separators in _dataConfig. Both image methods call it, then hand the text to QRCoder with the
' ECC letter, version and module size from _techConfig. Validity and the last error text live in
' shared fields, so one failed call makes later calls on the same instance fail as well.
Imports QRCoder
Imports System.IO

Partial Public Class AtQrCode
    ''' <summary>
    ''' Supplies the ECC letter, the requested Version and the Size (pixels per module) read by
    ''' GetMessageBytes and SaveMessageBytesToFile.
    ''' </summary>
    Private _techConfig As AtQrCodeTechConfig
    ''' <summary>
    ''' Supplies DataSeparator, placed between a key and its value, and FieldSeparator, placed
    ''' between fields. Both are trimmed on every use, so a separator made only of spaces adds
    ''' nothing.
    ''' </summary>
    Private _dataConfig As AtQrCodeDataConfig
    Private _dataValidation As AtQrCodeDataValidation
    ''' <summary>
    ''' The field values GetMessageText reads. It calls Length and Trim on each one without a null
    ''' check, so none may be Nothing when it runs.
    ''' </summary>
    Private _data As AtQrCodeData
    ''' <summary>
    ''' False when built from records, True when built from a caller's AtQrCodeData.
    ''' </summary>
    Private _isManual As Boolean
    ''' <summary>
    ''' Gates all three public methods. The manual constructor sets it to True, and GetMessageText
    ''' sets it to False when it builds an empty text, after which every later call on this instance
    ''' fails.
    ''' </summary>
    Private _isValid As Boolean
    ''' <summary>
    ''' Holds only the most recent error. Each failing call overwrites it, so an earlier reason can
    ''' be replaced by a generic one.
    ''' </summary>
    Private _errorMessage As String

    Private _modelContext As Model.ModelContext

    Private _documentoCb As Model.DocumentoCbTable
    Private _documentoLns As Dictionary(Of String, Model.DocumentoLnTable)

    Private _pagamentoAutoCliCb As Model.PagamentoAutoCliCbTable
    Private _pagamentoAutoCliLns As Dictionary(Of String, Model.PagamentoAutoCliLnTable)

    Private _empresa As Model.EmpresaTable
    Private _tiposIvaDic As Dictionary(Of String, Model.TiposIvaTable)
    Private _cliente As Model.ClientesTable
    Private _fornecedor As Model.FornecedoresTable
    Private _pais As Model.PaisesTable

    ''' <summary>
    ''' Record-based constructor. It sets _isManual to False but does not set _isValid itself, so
    ''' validity comes from whatever the load methods leave behind.
    ''' </summary>
    Public Sub New(Optional ByRef documentoCb As Model.DocumentoCbTable = Nothing,
                   Optional ByRef pagamentoAutoCliCb As Model.PagamentoAutoCliCbTable = Nothing)
        initializeData()
        _config()

        _isManual = False
        ' _loadAtQrCodeData runs only when _loadAndValidateDatabase returns True. Both calls are
        ' handed _errorMessage.
        If _loadAndValidateDatabase(documentoCb, pagamentoAutoCliCb, _errorMessage) Then
            _loadAtQrCodeData(_errorMessage)
        End If
    End Sub

    ''' <summary>
    ''' Manual constructor. It blanks every Nothing field of the given data and then accepts it
    ''' without further checks.
    ''' </summary>
    Public Sub New(data As AtQrCodeData)
        initializeData()
        _config()

        'Make sure there is no missing data
        data.A = If(IsNothing(data.A), String.Empty, data.A)
        data.B = If(IsNothing(data.B), String.Empty, data.B)
        data.C = If(IsNothing(data.C), String.Empty, data.C)
        data.D = If(IsNothing(data.D), String.Empty, data.D)
        data.E = If(IsNothing(data.E), String.Empty, data.E)
        data.F = If(IsNothing(data.F), String.Empty, data.F)
        data.G = If(IsNothing(data.G), String.Empty, data.G)
        data.H = If(IsNothing(data.H), String.Empty, data.H)
        data.I1 = If(IsNothing(data.I1), String.Empty, data.I1)
        data.I2 = If(IsNothing(data.I2), String.Empty, data.I2)
        data.I3 = If(IsNothing(data.I3), String.Empty, data.I3)
        data.I4 = If(IsNothing(data.I4), String.Empty, data.I4)
        data.I5 = If(IsNothing(data.I5), String.Empty, data.I5)
        data.I6 = If(IsNothing(data.I6), String.Empty, data.I6)
        data.I7 = If(IsNothing(data.I7), String.Empty, data.I7)
        data.I8 = If(IsNothing(data.I8), String.Empty, data.I8)
        data.J1 = If(IsNothing(data.J1), String.Empty, data.J1)
        data.J2 = If(IsNothing(data.J2), String.Empty, data.J2)
        data.J3 = If(IsNothing(data.J3), String.Empty, data.J3)
        data.J4 = If(IsNothing(data.J4), String.Empty, data.J4)
        data.J5 = If(IsNothing(data.J5), String.Empty, data.J5)
        data.J6 = If(IsNothing(data.J6), String.Empty, data.J6)
        data.J7 = If(IsNothing(data.J7), String.Empty, data.J7)
        data.J8 = If(IsNothing(data.J8), String.Empty, data.J8)
        data.K1 = If(IsNothing(data.K1), String.Empty, data.K1)
        data.K2 = If(IsNothing(data.K2), String.Empty, data.K2)
        data.K3 = If(IsNothing(data.K3), String.Empty, data.K3)
        data.K4 = If(IsNothing(data.K4), String.Empty, data.K4)
        data.K5 = If(IsNothing(data.K5), String.Empty, data.K5)
        data.K6 = If(IsNothing(data.K6), String.Empty, data.K6)
        data.K7 = If(IsNothing(data.K7), String.Empty, data.K7)
        data.K8 = If(IsNothing(data.K8), String.Empty, data.K8)
        data.L = If(IsNothing(data.L), String.Empty, data.L)
        data.M = If(IsNothing(data.M), String.Empty, data.M)
        data.N = If(IsNothing(data.N), String.Empty, data.N)
        data.O = If(IsNothing(data.O), String.Empty, data.O)
        data.P = If(IsNothing(data.P), String.Empty, data.P)
        data.Q = If(IsNothing(data.Q), String.Empty, data.Q)
        data.R = If(IsNothing(data.R), String.Empty, data.R)
        data.S = If(IsNothing(data.S), String.Empty, data.S)

        ' _isValid is set to True here without any validation of the field contents, so malformed
        ' amounts still reach GetMessageText.
        _data = data
        _isManual = True
        _isValid = True
    End Sub

    Public ReadOnly Property IsManual As Boolean
        Get
            Return _isManual
        End Get
    End Property

    Public ReadOnly Property IsValid As Boolean
        Get
            Return _isValid
        End Get
    End Property

    Public ReadOnly Property ErrorMessage As String
        Get
            Return _errorMessage
        End Get
    End Property

    ''' <summary>
    ''' Builds the text field by field in the fixed order A to H, I1 to I8, J1 to J8, K1 to K8, then
    ''' L to S. Each present field is written as key, DataSeparator, value and FieldSeparator, and
    ''' the final separator is then cut off. On an invalid instance it returns an empty string and
    ''' replaces _errorMessage with "Validation Failed!".
    ''' </summary>
    Public Function GetMessageText() As String
        If Not _isValid Then
            _errorMessage = "Validation Failed!"
            Return String.Empty
        End If

        Dim qrText As String = String.Empty

        ' The Length test is made on the untrimmed value, so a value made only of spaces passes it
        ' and is written with an empty value, for example "A" plus the separators.
        If _data.A.Length > 0 Then
            qrText += "A" + _dataConfig.DataSeparator.Trim() + _data.A.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.B.Length > 0 Then
            qrText += "B" + _dataConfig.DataSeparator.Trim() + _data.B.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.C.Length > 0 Then
            qrText += "C" + _dataConfig.DataSeparator.Trim() + _data.C.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.D.Length > 0 Then
            qrText += "D" + _dataConfig.DataSeparator.Trim() + _data.D.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.E.Length > 0 Then
            qrText += "E" + _dataConfig.DataSeparator.Trim() + _data.E.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.F.Length > 0 Then
            qrText += "F" + _dataConfig.DataSeparator.Trim() + _data.F.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.G.Length > 0 Then
            qrText += "G" + _dataConfig.DataSeparator.Trim() + _data.G.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.H.Length > 0 Then
            qrText += "H" + _dataConfig.DataSeparator.Trim() + _data.H.Trim() + _dataConfig.FieldSeparator.Trim()
        End If

        ' I1 is written whenever it is non-empty, even when the I2 to I8 group below is left out
        ' entirely.
        If _data.I1.Length > 0 Then
            qrText += "I1" + _dataConfig.DataSeparator.Trim() + _data.I1.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        ' Blank amounts count as 0.00 here, and the amounts are read with "." as the decimal point whatever the culture. When I2 to
        ' I8 add up to zero the whole group is omitted. For example, I2 "10.00" and I3 "-10.00"
        ' sum to 0, so neither is written.
        If (Val(If(_data.I2.Trim.Length = 0, "0.00", _data.I2)) + Val(If(_data.I3.Trim.Length = 0, "0.00", _data.I3)) _
            + Val(If(_data.I4.Trim.Length = 0, "0.00", _data.I4)) + Val(If(_data.I5.Trim.Length = 0, "0.00", _data.I5)) _
            + Val(If(_data.I6.Trim.Length = 0, "0.00", _data.I6)) + Val(If(_data.I7.Trim.Length = 0, "0.00", _data.I7)) _
            + Val(If(_data.I8.Trim.Length = 0, "0.00", _data.I8))) <> 0 Then
            ' Inside a non-zero group, a field is skipped only when its trimmed text is literally
            ' "0" or "0.00". A value such as "0.0" is still written. For example, I2 "0.00" with
            ' I3 "5" gives a sum of 5, so the group is entered, I2 is skipped and I3 is written
            ' through _FormatDecimalValue.
            If _data.I2.Length > 0 And _data.I2.Trim <> "0" And _data.I2.Trim <> "0.00" Then
                qrText += "I2" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.I2.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.I3.Length > 0 And _data.I3.Trim <> "0" And _data.I3.Trim <> "0.00" Then
                qrText += "I3" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.I3.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.I4.Length > 0 And _data.I4.Trim <> "0" And _data.I4.Trim <> "0.00" Then
                qrText += "I4" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.I4.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.I5.Length > 0 And _data.I5.Trim <> "0" And _data.I5.Trim <> "0.00" Then
                qrText += "I5" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.I5.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.I6.Length > 0 And _data.I6.Trim <> "0" And _data.I6.Trim <> "0.00" Then
                qrText += "I6" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.I6.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.I7.Length > 0 And _data.I7.Trim <> "0" And _data.I7.Trim <> "0.00" Then
                qrText += "I7" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.I7.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.I8.Length > 0 And _data.I8.Trim <> "0" And _data.I8.Trim <> "0.00" Then
                qrText += "I8" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.I8.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
        End If

        If _data.J1.Length > 0 Then
            qrText += "J1" + _dataConfig.DataSeparator.Trim() + _data.J1.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        If (Val(If(_data.J2.Trim.Length = 0, "0.00", _data.J2)) + Val(If(_data.J3.Trim.Length = 0, "0.00", _data.J3)) _
            + Val(If(_data.J4.Trim.Length = 0, "0.00", _data.J4)) + Val(If(_data.J5.Trim.Length = 0, "0.00", _data.J5)) _
            + Val(If(_data.J6.Trim.Length = 0, "0.00", _data.J6)) + Val(If(_data.J7.Trim.Length = 0, "0.00", _data.J7)) _
            + Val(If(_data.J8.Trim.Length = 0, "0.00", _data.J8))) <> 0 Then
            If _data.J2.Length > 0 And _data.J2.Trim <> "0" And _data.J2.Trim <> "0.00" Then
                qrText += "J2" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.J2.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.J3.Length > 0 And _data.J3.Trim <> "0" And _data.J3.Trim <> "0.00" Then
                qrText += "J3" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.J3.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.J4.Length > 0 And _data.J4.Trim <> "0" And _data.J4.Trim <> "0.00" Then
                qrText += "J4" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.J4.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.J5.Length > 0 And _data.J5.Trim <> "0" And _data.J5.Trim <> "0.00" Then
                qrText += "J5" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.J5.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.J6.Length > 0 And _data.J6.Trim <> "0" And _data.J6.Trim <> "0.00" Then
                qrText += "J6" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.J6.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.J7.Length > 0 And _data.J7.Trim <> "0" And _data.J7.Trim <> "0.00" Then
                qrText += "J7" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.J7.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.J8.Length > 0 And _data.J8.Trim <> "0" And _data.J8.Trim <> "0.00" Then
                qrText += "J8" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.J8.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
        End If

        If _data.K1.Length > 0 Then
            qrText += "K1" + _dataConfig.DataSeparator.Trim() + _data.K1.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        If (Val(If(_data.K2.Trim.Length = 0, "0.00", _data.K2)) + Val(If(_data.K3.Trim.Length = 0, "0.00", _data.K3)) _
            + Val(If(_data.K4.Trim.Length = 0, "0.00", _data.K4)) + Val(If(_data.K5.Trim.Length = 0, "0.00", _data.K5)) _
            + Val(If(_data.K6.Trim.Length = 0, "0.00", _data.K6)) + Val(If(_data.K7.Trim.Length = 0, "0.00", _data.K7)) _
            + Val(If(_data.K8.Trim.Length = 0, "0.00", _data.K8))) <> 0 Then
            If _data.K2.Length > 0 And _data.K2.Trim <> "0" And _data.K2.Trim <> "0.00" Then
                qrText += "K2" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.K2.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.K3.Length > 0 And _data.K3.Trim <> "0" And _data.K3.Trim <> "0.00" Then
                qrText += "K3" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.K3.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.K4.Length > 0 And _data.K4.Trim <> "0" And _data.K4.Trim <> "0.00" Then
                qrText += "K4" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.K4.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.K5.Length > 0 And _data.K5.Trim <> "0" And _data.K5.Trim <> "0.00" Then
                qrText += "K5" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.K5.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.K6.Length > 0 And _data.K6.Trim <> "0" And _data.K6.Trim <> "0.00" Then
                qrText += "K6" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.K6.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.K7.Length > 0 And _data.K7.Trim <> "0" And _data.K7.Trim <> "0.00" Then
                qrText += "K7" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.K7.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
            If _data.K8.Length > 0 And _data.K8.Trim <> "0" And _data.K8.Trim <> "0.00" Then
                qrText += "K8" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.K8.Trim()) + _dataConfig.FieldSeparator.Trim()
            End If
        End If

        ' L to P go through _FormatDecimalValue but have no zero test, so a value of "0.00" is
        ' still written as long as it is non-empty.
        If _data.L.Length > 0 Then
            qrText += "L" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.L.Trim()) + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.M.Length > 0 Then
            qrText += "M" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.M.Trim()) + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.N.Length > 0 Then
            qrText += "N" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.N.Trim()) + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.O.Length > 0 Then
            qrText += "O" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.O.Trim()) + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.P.Length > 0 Then
            qrText += "P" + _dataConfig.DataSeparator.Trim() + _FormatDecimalValue(_data.P.Trim()) + _dataConfig.FieldSeparator.Trim()
        End If
        ' Q, R and S are written trimmed but otherwise as given, like A to H.
        If _data.Q.Length > 0 Then
            qrText += "Q" + _dataConfig.DataSeparator.Trim() + _data.Q.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.R.Length > 0 Then
            qrText += "R" + _dataConfig.DataSeparator.Trim() + _data.R.Trim() + _dataConfig.FieldSeparator.Trim()
        End If
        If _data.S.Length > 0 Then
            qrText += "S" + _dataConfig.DataSeparator.Trim() + _data.S.Trim() + _dataConfig.FieldSeparator.Trim()
        End If

        ' Removes the trailing FieldSeparator. Suppose the separators were ":" and ";": the fields
        ' A "1" and B "2" build "A:1;B:2;", and this line cuts off one character to give
        ' "A:1;B:2".
        If qrText.Trim.Length > 0 Then
            qrText = qrText.Substring(0, qrText.Length - _dataConfig.FieldSeparator.Trim.Length)
        End If
        ' Every written piece begins with its key letter, so an empty result means no field was
        ' present. The instance is then marked invalid for all later calls.
        If qrText.Trim.Length = 0 Then
            _errorMessage = "Empty Message!"
            _isValid = False
        End If

        Return qrText
    End Function

    ''' <summary>
    ''' Returns the QR code as PNG bytes, or Nothing with _errorMessage set when the instance is
    ''' invalid or the text is empty.
    ''' </summary>
    Public Function GetMessageBytes() As Byte()
        If Not _isValid Then
            _errorMessage = "Validation Failed!"
            Return Nothing
        End If

        ' When the text comes back empty, GetMessageText has already set "Empty Message!" and
        ' cleared _isValid. The check below then replaces that message with "Empty Message Text!".
        Dim qrText As String = GetMessageText()

        If String.Empty.Equals(qrText) Then
            _errorMessage = "Empty Message Text!"
            Return Nothing
        End If

        ' Smallest QR version the output may use. Smaller codes are rebuilt at this version below.
        Dim minVersion As Integer = 9

        Dim qrGenerator As New QRCodeGenerator()
        Dim eccCode As QRCodeGenerator.ECCLevel
        ' An ECC value other than "L", "M", "Q" or "H" matches no case, so eccCode keeps the
        ' enum's zero value.
        Select Case _techConfig.ECC
            Case "L"
                eccCode = QRCodeGenerator.ECCLevel.L
            Case "M"
                eccCode = QRCodeGenerator.ECCLevel.M
            Case "Q"
                eccCode = QRCodeGenerator.ECCLevel.Q
            Case "H"
                eccCode = QRCodeGenerator.ECCLevel.H
        End Select

        ' Texts of 180 characters or more pass -1, which lets QRCoder choose the smallest version
        ' that fits. Shorter texts request the configured Version.
        Dim qrCd = qrGenerator.CreateQrCode(qrText, eccCode, False, False,
                                            QRCodeGenerator.EciMode.Default,
                                            If(qrText.Length >= 180, -1, _techConfig.Version))
        ' If the chosen version is below 9, the code is built again at version 9, always with ECC
        ' level M, whatever the configured ECC letter was.
        If qrCd.Version < minVersion Then
            qrCd = qrGenerator.CreateQrCode(qrText, QRCodeGenerator.ECCLevel.M, False, False,
                                            QRCodeGenerator.EciMode.Default, minVersion)
        End If

        Dim qrRenderer = New QRCode(qrCd)

        ' Size is the pixel count per module. Black-on-white modules are drawn with the quiet-zone
        ' border included.
        Dim qrCodeImg = qrRenderer.GetGraphic(_techConfig.Size, Color.Black, Color.White, True)

        ' The image is encoded as PNG into memory, and its bytes are copied out before the stream,
        ' image and QRCoder objects are disposed.
        Dim ms = New MemoryStream
        qrCodeImg.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
        Dim buffer = ms.ToArray
        ms.Dispose()
        qrCodeImg.Dispose()
        qrRenderer.Dispose()
        qrCd.Dispose()
        qrGenerator.Dispose()

        Return buffer
    End Function

    ''' <summary>
    ''' Same pipeline as GetMessageBytes, but the image is written to path instead of returned. It
    ''' gives True on success, and False with _errorMessage set on an invalid instance, an empty
    ''' text or a failed save.
    ''' </summary>
    Public Function SaveMessageBytesToFile(path As String) As Boolean
        If Not _isValid Then
            _errorMessage = "Validation Failed!"
            Return False
        End If

        Dim qrText As String = GetMessageText()

        If String.Empty.Equals(qrText) Then
            _errorMessage = "Empty Message Text!"
            Return False
        End If

        Dim minVersion As Integer = 9

        Dim qrGenerator As New QRCodeGenerator()
        Dim eccCode As QRCodeGenerator.ECCLevel
        Select Case _techConfig.ECC
            Case "L"
                eccCode = QRCodeGenerator.ECCLevel.L
            Case "M"
                eccCode = QRCodeGenerator.ECCLevel.M
            Case "Q"
                eccCode = QRCodeGenerator.ECCLevel.Q
            Case "H"
                eccCode = QRCodeGenerator.ECCLevel.H
        End Select

        Dim qrCd = qrGenerator.CreateQrCode(qrText, eccCode, False, False,
                                            QRCodeGenerator.EciMode.Default,
                                            If(qrText.Length >= 180, -1, _techConfig.Version))
        If qrCd.Version < minVersion Then
            qrCd = qrGenerator.CreateQrCode(qrText, QRCodeGenerator.ECCLevel.M, False, False,
                                            QRCodeGenerator.EciMode.Default, minVersion)
        End If

        Dim qrRenderer = New QRCode(qrCd)

        Dim qrCodeImg = qrRenderer.GetGraphic(_techConfig.Size, Color.Black, Color.White, True)
        ' A failed save returns False and puts the exception message in _errorMessage.
        Try
            ' Save(path) without a format argument uses the bitmap's own format rather than the
            ' file extension. An in-memory bitmap like this one falls back to the PNG encoder.
            qrCodeImg.Save(path)
        Catch ex As Exception
            _errorMessage = ex.Message
            Return False
        Finally
            qrCodeImg.Dispose()
            qrRenderer.Dispose()
            qrCd.Dispose()
            qrGenerator.Dispose()
        End Try

        Return True
    End Function

End Class
