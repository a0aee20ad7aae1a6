' Creates the form's designer controls on construction and, on disposal, releases the designer's
' component container before the base form cleans up its own resources.
Imports GarvaNix
Imports System.Data.SqlClient
Imports Brirobex.Acesso
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.WinForms.Drawing
Imports System.Drawing.Printing
Imports System.Data.OleDb

Partial Public Class Clientes
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer

    Private _isFormLoaded = False
    Dim NewCliente As Boolean = False
    Dim ExportaContab As Boolean = False
    Dim PContab As String = String.Empty

    Private clickedColumn As String = "NADA"

    ''' <summary>
    ''' InitializeComponent creates the form's controls, so it must run before any of them is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container can be Nothing when the form has no non-visual components, and it is
        ' released only when disposing is True.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
