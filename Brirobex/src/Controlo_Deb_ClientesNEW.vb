' Holds state for a form class split across partial files: a FastReport Report created with each
' instance, plus string fields left as Nothing here. The constructor builds the designer controls,
' and Dispose releases the component container before the base form cleans up.
Imports System.Drawing.Printing
Imports QRCoder
Imports FastReport
Imports FastReport.Preview


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Controlo_Deb_ClientesNEW
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Field initializers run before the constructor body, so this report exists before
    ''' InitializeComponent runs.
    ''' </summary>
    Dim report As New Report
    Dim Filtro As String
    Dim Filtro_Nome As String

    Dim Select_Por_Data_Dentro_Prazo As String
    Dim Select_Por_Data_Fora_Prazo As String

    Dim Select_Por_Vendedor_Dentro_Prazo As String
    Dim Select_Por_Vendedor_Fora_Prazo As String

    Dim Select_Por_Cliente_Dentro_Prazo As String
    Dim Select_Por_Cliente_Fora_Prazo As String

    Dim Select_Por_Data_Dentro_Prazo2 As String
    Dim Select_Por_Cliente_Dentro_Prazo2 As String

    Dim Select_Contencioso As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base disposal run even if releasing the container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
