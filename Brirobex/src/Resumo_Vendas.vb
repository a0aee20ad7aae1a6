' The designer-generated half of a report form built on the DotNetBar Office2007Form. Its fields
' hold two DataGridViews, two BindingSources, a typed dataset and table adapters over it, a
' ToolStrip with a search text box and drop-down menus, document-type check boxes, and read-out
' text boxes. The constructor creates all of these before anything else runs. The trailing string
' fields start empty and are kept per form instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Resumo_Vendas
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' InitializeComponent has to run first because every WithEvents field below stays Nothing
    ''' until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base class release its resources even if disposing the component
        ' container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, so managed components
            ' are left alone. The Nothing check covers a form whose designer added no components
            ' to the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, Handles clauses bind to whichever object a field holds.
    ''' Assigning a new object moves those handlers to it.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ResumoVendasDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Friend WithEvents DOCUMENTO_CBBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DOCUMENTO_CBTableAdapter As Brirobex.BrirobexDatasetTableAdapters.DOCUMENTO_CBTableAdapter
    Friend WithEvents TableAdapterManager As Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CLIENTESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.CLIENTESTableAdapter
    Friend WithEvents FiltroDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents CLIENTESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CódigoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CodigoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeClienteDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkResumido As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtValor_Total As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtIva As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtValor As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNTD As System.Windows.Forms.CheckBox
    Friend WithEvents chkNTC As System.Windows.Forms.CheckBox
    Friend WithEvents chkVD As System.Windows.Forms.CheckBox
    Friend WithEvents chkFAC As System.Windows.Forms.CheckBox
    Friend WithEvents btnImprimir As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AgrupadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' At class level, Dim declares Private fields, so only Resumo_Vendas, including its other
    ''' partial parts, can read or change them. Starting them as String.Empty rather than Nothing
    ''' lets string operations on them work before they are first set.
    ''' </summary>
    Dim Filtro As String = String.Empty
    Dim Filtro_Nome As String = String.Empty
    Dim Select_Por_Data As String = String.Empty
    Dim Select_Por_Vendedor As String = String.Empty
    Dim Select_Por_Cliente As String = String.Empty
    Dim Select_Por_Zona As String = String.Empty
    Dim Tipos_Doc As String = String.Empty

End Class
