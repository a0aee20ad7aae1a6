' Declares the state of a DevComponents Office2007Form through a DesignerGenerated partial class:
' grid columns, input controls, toolbar and context-menu items, a BindingSource with a BANCOS
' table adapter, and private flags and strings. Other parts of the same partial class can use all
' of them.
Imports DevComponents.DotNetBar
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Pagamentos_Automaticos_ClientesNew_OLD
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Designer-pattern container, which stays Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any part of this partial class handle these controls' events with Handles
    ''' clauses, and assigning a new object to a field moves those handlers to that object.
    ''' </summary>
    Friend WithEvents CodCB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VDesconto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tipo_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VFinal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VFinal2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pagamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MultibancoRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ModificadoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CriadoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ComLogotipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SemLogotipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ListagemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Num_ChequeLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Paired with the typed BANCOSTableAdapter declared next, which can fill the dataset table
    ''' this source would expose.
    ''' </summary>
    Friend WithEvents BANCOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BANCOSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.BANCOSTableAdapter
    Friend WithEvents BancoTextBox As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AnexarImagemAoDocumentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisualizarImagensAnexadasAoDocumentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnValorPagamentoUnlock As System.Windows.Forms.Button

    ''' <summary>
    ''' Class-level Dim fields are Private, so this field and those below are Private too; Booleans
    ''' start False and Strings start Nothing until assigned.
    ''' </summary>
    Private m_blnCloseEnabled As Boolean

    Dim EditRec As Boolean

    Dim strSQL As String

    Dim strSQL2 As String

    Dim CodOrdem As String

    Dim NotPrinted As String

    Dim NoPrint As Boolean
    Dim NoPrint2 As Boolean

    Dim Codigo_Doc_a_Reconcliliar As String

    ''' <summary>
    ''' Holds the result type of DataGridView.HitTest and stays Nothing until assigned.
    ''' </summary>
    Dim hit As DataGridView.HitTestInfo

End Class
