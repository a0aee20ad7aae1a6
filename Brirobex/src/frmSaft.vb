' Declares the designer-managed members of a Windows form built on the DotNetBar Office2007Form
' base: two date pickers, a tab control whose pages hold data grids, a save dialog, and a typed
' dataset with an EMPRESA table adapter, binding source and navigator. It also declares a set of
' text boxes named after company header fields. Class-level DataTables and running totals hold the
' form's working state. The constructor calls InitializeComponent, and Dispose releases the
' component container before handing off to the base form.
Option Explicit On
Option Strict On
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSaft
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents on these fields lets methods of this class attach to the controls' events through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents DtpFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents DtpInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dgvClientes As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents dgvTipo_Iva As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents dgvFacturas_Lin_VD_VT As System.Windows.Forms.DataGridView
    Friend WithEvents dgvFacturas_Lin As System.Windows.Forms.DataGridView
    Friend WithEvents dgvFacturas_Cabec As System.Windows.Forms.DataGridView
    Friend WithEvents dgvFacturas As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents dgvProdutos As System.Windows.Forms.DataGridView
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' These are the standard typed-dataset pieces: the adapter fills and saves the EMPRESA table,
    ''' the binding source exposes that table to bound controls, the navigator moves through its
    ''' rows, and TableAdapterManager can save changes from several adapters together.
    ''' </summary>
    Friend WithEvents BrirobexDataset As Brirobex.BrirobexDataset
    Friend WithEvents EMPRESABindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents EMPRESATableAdapter As Brirobex.BrirobexDatasetTableAdapters.EMPRESATableAdapter
    Friend WithEvents TableAdapterManager As Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager
    Friend WithEvents EMPRESABindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents EMPRESABindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' There is one text box per company header field, running from audit file version through tax
    ''' entity.
    ''' </summary>
    Friend WithEvents AuditFileVersionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CompanyIDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TaxRegistrationNumberTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TaxAccountingBasisTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CompanyNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CompanyAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BuildingNumberTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StreetNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AddressDetailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CityTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PostalCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RegionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CountryTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FiscalYearTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StartDateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EndDateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CurrencyCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DateCreatedTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProductIDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProductVersionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HeaderCommentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TelephoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FaxTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents WebsiteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HashControlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TaxEntityTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents DGridFornecedores As System.Windows.Forms.DataGridView
    Friend WithEvents chkFacturas As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' A class-level Dim is Private, so this state is visible only inside frmSaft and lasts as long
    ''' as the form instance.
    ''' </summary>
    Dim intRows As Integer
    Dim dtSchema As DataTable
    ''' <summary>
    ''' Each DataTable matches one of the grids declared above, and every one starts as Nothing
    ''' until code assigns it.
    ''' </summary>
    Dim dtbClientes As DataTable
    Dim dtbProdutos As DataTable
    Dim dtbTipos_Iva As DataTable
    Dim dtbDocumentos As DataTable
    Dim dtbDocumentos_Cabec As DataTable
    Dim dtbDocumentos_Cabec_Ln As DataTable
    Dim dtbDocumentos_Cabec_Ln_VD_VT As DataTable
    ''' <summary>
    ''' A line count and a quantity sum, both zero when the form is created.
    ''' </summary>
    Dim TotalLinhas As Integer
    Dim TotalQuantidades As Double

    ''' <summary>
    ''' Keep this call first if more setup is added, because the WithEvents fields stay Nothing
    ''' until they are assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if disposing the component
        ' container throws.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched.
            ' components can also be Nothing when no container-tracked components were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
