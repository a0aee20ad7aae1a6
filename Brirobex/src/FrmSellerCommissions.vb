' Declares the state of a Windows form: toolbar labels, separators and buttons, status-strip
' labels, two buttons, a model context, a form mode, two check flags and two parallel groups of
' six decimal totals. The constructor builds the controls through InitializeComponent, and Dispose
' releases the components container before the base form is disposed.
Imports Brirobex.Model

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSellerCommissions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so methods with a Handles clause naming it are attached
    ''' to its events whenever the field is assigned. Friend access lets other code in the same
    ''' assembly reach them.
    ''' </summary>
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BtnDocumentSellerCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCreditNotesPaymentCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSalesProcessor As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnCommissionsPayment As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblSubtitles As System.Windows.Forms.Label
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel9 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel10 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel11 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel12 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel9 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Status labels come in Data/Label pairs numbered 001 to 004.
    ''' </summary>
    Friend WithEvents LblStatusData001 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblStatusLabel001 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblStatusData002 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblStatusLabel002 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblStatusData003 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblStatusLabel003 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblStatusData004 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblStatusLabel004 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnCommissionsPaymentSave As Button
    Friend WithEvents BtnPrint As Button

    'Current context
    Private _modelContext As ModelContext

    'Forms own variables
    Private _formMode As FormModeEnum

    'Forms own variables
    Private _isDocumentSellerChecked As Boolean
    ''' <summary>
    ''' Both check flags start as False, the Boolean default, until code sets them.
    ''' </summary>
    Private _isCreditNotesPaymentChecked As Boolean
    ''' <summary>
    ''' These six totals start at zero. The explicit = 0 matches the Decimal default.
    ''' </summary>
    Private _salesSum As Decimal = 0
    Private _creditsSum As Decimal = 0
    Private _commissionsSum As Decimal = 0
    Private _correctionsSum As Decimal = 0
    Private _total As Decimal = 0
    Private _sellerTotal As Decimal = 0

    ''' <summary>
    ''' A second group of six totals that mirrors the first, held in separate fields so both groups
    ''' can carry different values at once.
    ''' </summary>
    Private _salesSelectedSum As Decimal = 0
    Private _creditsSelectedSum As Decimal = 0
    Private _commissionsSelectedSum As Decimal = 0
    Private _correctionsSelectedSum As Decimal = 0
    Private _totalSelected As Decimal = 0
    Private _sellerSelectedTotal As Decimal = 0

    ''' <summary>
    ''' The control fields stay Nothing until they are assigned, so InitializeComponent runs first
    ''' in the constructor.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' AndAlso skips the container when disposing is False, as during finalization, or when
            ' no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
