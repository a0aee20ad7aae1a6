' Declares one part of a designer-generated partial form class that inherits the DotNetBar
' Office2007Form: the grid columns, toolstrip and context menu items, bank binding components,
' combo box and unlock button used by the class's other parts, and private fields they share.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Data.DataTable
Imports Microsoft.Reporting.WinForms
Imports WinControls
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Pagamentos_Automaticos_FornecedoresNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer

    Friend WithEvents VFinal As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Friend WithEvents lets handlers elsewhere in the partial class attach to these controls
    ''' through Handles clauses, and lets other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents VFinal2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pagamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codRecFor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VRemanescente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ComLogotipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SemLogotipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ListagemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A BindingSource paired with a typed TableAdapter for BANCOS; the adapter supplies rows only
    ''' when its Fill method is called.
    ''' </summary>
    Friend WithEvents BANCOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BANCOSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.BANCOSTableAdapter
    Friend WithEvents BancoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AnexarImagemAoDocumentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisualizarImagensAnexadasAoDocumentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnValorPagamentoUnlock As System.Windows.Forms.Button

    ''' <summary>
    ''' Class-level Dim fields are Private to the form. They start at their defaults until another
    ''' part of the class assigns them: Boolean fields are False and String fields are Nothing.
    ''' </summary>
    Dim m_blnCloseEnabled As Boolean
    Dim EditRec As Boolean
    Dim strSQL As String
    Dim strSQL2 As String
    Dim CodOrdem As String
    Dim NotPrinted As String
    Dim NoPrint As Boolean
    Dim NoPrint2 As Boolean
    Dim Codigo_Doc_a_Reconcliliar As String

    ''' <summary>
    ''' Holds a DataGridView.HitTestInfo, the type DataGridView.HitTest returns to report the row,
    ''' column and area under a point. It stays Nothing until assigned.
    ''' </summary>
    Dim hit As DataGridView.HitTestInfo

End Class
