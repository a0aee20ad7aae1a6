' Designer-generated partial form class for supplier data. The constructor builds the controls
' through InitializeComponent. Dispose releases the designer's component container before the base
' form cleans up. The WithEvents fields hold the controls, binding source and table adapters, so
' event handlers can attach to them with Handles clauses. The private fields at the end keep
' per-form state, such as load status, new-record and export flags, the last clicked column, and a
' ModelContext.
Imports Brirobex.Model

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fornecedores
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents field below stays Nothing until
    ''' it creates and wires the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when called from a finalizer, so managed components are released only
        ' on an explicit Dispose; components can be Nothing if the designer registered none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so the form's own window handle and child controls are
        ' always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so Handles clauses can subscribe to the adapter's events; the instance
    ''' itself is assigned during InitializeComponent.
    ''' </summary>
    Friend WithEvents TIPOS_IVATableAdapter As Brirobex.BrirobexDatasetTableAdapters.TIPOS_IVATableAdapter
    Friend WithEvents SWIFTTextBox As System.Windows.Forms.TextBox
    Friend WithEvents IBANTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EstrangeiroRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NacionalRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Desconto_2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Desconto_1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Desconto_3TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Codigo_ManualTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents WwwTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MenuStrip2 As System.Windows.Forms.MenuStrip
    Friend WithEvents PesquisaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CódigoClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NomeClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents GeralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeleccionadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ObservacoesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TableAdapterManager As Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EtiquetasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CartasTipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Regime_IVAComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PagamentoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents MoedaComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PaisComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CodigoManual As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Percent_RetencaoTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Binding source for exemption rows; the ISENCOES_IVATableAdapter below fills the dataset
    ''' table it reads from.
    ''' </summary>
    Friend WithEvents ISENCOES_IVABindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ISENCOES_IVATableAdapter As Brirobex.BrirobexDatasetTableAdapters.ISENCOES_IVATableAdapter
    Friend WithEvents RIsencaoComboBox1 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Declared without As, so it is typed Object and starts holding the Boolean False.
    ''' </summary>
    Private _isFormLoaded = False
    Private m_blnCloseEnabled As Boolean
    ''' <summary>
    ''' Starts False, so a freshly opened form is not treated as creating a new supplier until code
    ''' sets it.
    ''' </summary>
    Private NewFornecedor As Boolean = False
    Private ExportaContab As Boolean = False
    Private PContab As String = String.Empty
    ''' <summary>
    ''' Starts as the literal "NADA" rather than an empty string, so comparisons against it can tell
    ''' that no column has been recorded yet.
    ''' </summary>
    Private clickedColumn As String = "NADA"

    ''' <summary>
    ''' Not initialised here, so it is Nothing until assigned and must be set before any member
    ''' dereferences it.
    ''' </summary>
    Private _modelContext As ModelContext
End Class
