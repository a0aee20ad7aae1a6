' Partial Produtos form class holding per-instance state fields, the constructor that builds the
' designer controls, and the Dispose override that releases designer-owned components.
Imports DevComponents.DotNetBar
Imports System.Drawing.Drawing2D
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Imaging
Imports TorviDex
Imports FastReport
Imports Brirobex.Functions
Imports Brirobex.A_Functions_Global
Imports NorriTix
Imports WinControls
Imports QRCoder
Imports DevComponents.DotNetBar.SuperGrid
Imports RenmeVo
Imports BrirobexComponents
Imports System.ComponentModel

Partial Public Class Produtos
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer

    Dim impIQuant As Decimal = -1
    Dim impDQuant As Decimal = -1
    Dim impRIQuant As Decimal = -1
    Dim impRDQuant As Decimal = -1
    Dim dmgQuant As Decimal = -1
    Dim EditReg As Boolean = False
    Dim Prod_Select As String = ""
    Dim NewComposto As Boolean = False
    Dim CatSelec As String = String.Empty
    Dim SubCatSelec As String = String.Empty

    ''' <summary>
    ''' InitializeComponent runs first so every designer control exists before other form code uses
    ''' it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are freed only on an explicit Dispose, not during finalization, and
        ' only if the designer created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on every path, so the base form always releases its handle and child controls.
        MyBase.Dispose(disposing)
    End Sub
End Class
