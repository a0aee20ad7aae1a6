' Formats decimal values as text for the QR code data and declares structures for its data fields,
' separators, validation rules and technical settings.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Partial Public Class AtQrCode

    ''' <summary>
    ''' Takes the value's own text, turns a comma separator into a dot and appends .00 only when no
    ''' dot is present: 12 becomes 12.00, 3,5 becomes 3.5; Nothing throws.
    ''' </summary>
    Private Function _FormatDecimalValue(ByVal value As Object) As String
        Dim out As String = value.ToString()
        out = out.Replace(",", ".")
        If out.IndexOf(".") = -1 Then
            out = out & ".00"
        End If
        Return out
    End Function

#Region "Structure"
    Public Structure AtQrCodeData
        Public A, B, C, D, E, F, G, H As String
        Public I1, I2, I3, I4, I5, I6, I7, I8 As String
        Public J1, J2, J3, J4, J5, J6, J7, J8 As String
        Public K1, K2, K3, K4, K5, K6, K7, K8 As String
        Public L, M, N, O, P, Q, R, S As String
    End Structure

    Private Structure AtQrCodeDataConfig
        Public DataSeparator As String
        Public FieldSeparator As String
    End Structure

    Private Structure AtQrCodeDataValidation
        Public DataRequired As String()
        Public DataTypes As Dictionary(Of String, Type)
        Public DataSizes As Dictionary(Of String, Decimal)
    End Structure

    Private Structure AtQrCodeTechConfig
        Public ECC As String
        Public Type As String
        Public Size As Int16
        Public Version As Int16
        Public WDimension As Int16
        Public HDimension As Int16
        Public Margin As Decimal
    End Structure
#End Region

End Class
