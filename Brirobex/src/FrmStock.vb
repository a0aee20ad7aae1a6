' Designer half of the stock form: it declares the form's controls, releases the designer
' container on dispose, and holds the state fields for the stock header list and its filters.
' Field initializers run before the constructor body, so the default filter dates and both date
' pickers exist before InitializeComponent wires up the controls.
Imports NorriTix
Imports BrirobexComponents
Imports BrirobexComponents.DataGridViewColumns
Imports DevComponents.DotNetBar.SuperGrid
Imports RenmeVo
Imports BSE.Windows.Forms
Imports System.Data.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmStock
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if releasing the designer
        ' container throws.
        Try
            ' Disposing is False when called from finalization, and then the managed components
            ' are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PnlList As System.Windows.Forms.Panel
    Friend WithEvents MnuStock As System.Windows.Forms.MenuStrip
    Friend WithEvents LblStockFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TxtStockHeaderDocCode As System.Windows.Forms.TextBox
    Friend WithEvents BtnToolbarCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents SgcStockHeader As DevComponents.DotNetBar.SuperGrid.SuperGridControl
    Friend WithEvents CmbStockTypeFilter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents CmbStockMaxRowsFilter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents CmsStock As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CmsiNSD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmsiNRSArchive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmsiNPS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TxtLegend As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsmiTracking As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmsiRastrear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiValued As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTALNENIX As System.Windows.Forms.ToolStripMenuItem

#Region "Members"
  Private _formMode As FormModeEnum = FormModeEnum.Master
  Private _modelContext As Model.ModelContext
  Private _tipoDocumento As Model.TiposDocumentosTable = Nothing
  Private _maxRowsFilter() As String = Nothing
  Private _typesFilter() As String = Nothing
  Private _stockHeaderDataTable As DataTable = Nothing
  Private _stockHeader As Model.StockHeaderTable = Nothing
  Private _stockBody As Dictionary(Of String, Model.StockBodyTable) = Nothing
  Private _stockFilterMaxRows As Integer = 1
  Private _stockFilterType As Integer = 0
  ''' <summary>
  ''' DateSerial with day 1 gives the first day of the current month, taken when the form instance
  ''' is created.
  ''' </summary>
  Private _stockHeaderFilterDateBegin As Date? = DateSerial(Year(Now), Month(Now), 1)
  ''' <summary>
  ''' Day 0 of the following month rolls back to the current month's last day, e.g. a February in a
  ''' non-leap year gives 3/0 = 28 February, and in December month 13 rolls into January so day 0
  ''' gives 31 December.
  ''' </summary>
  Private _stockHeaderFilterDateEnd As Date? = DateSerial(Year(Now), Month(Now) + 1, 0)
  Private _lastStockHeaderId As Int64 = 0
  ''' <summary>
  ''' These pickers are created here, not by the designer, and are declared WithEvents so Handles
  ''' clauses can bind to their events.
  ''' </summary>
  Private WithEvents _dtpDateBegin As New DateTimePicker
  Private WithEvents _dtpDateEnd As New DateTimePicker
#End Region

  Public Sub New()
    InitializeComponent()
  End Sub

End Class
