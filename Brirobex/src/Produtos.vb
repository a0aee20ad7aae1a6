' Declares one part of a partial Windows Forms class: the form's controls, a data adapter and a
' few private state fields. Each control is a WithEvents field, so handlers with Handles clauses
' attach when an instance is assigned to it.
Imports GarvaNix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Produtos
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This typed table adapter comes from the generated dataset's adapters namespace.
    ''' </summary>
    Friend WithEvents TIPOS_PRODUTOS_INVENTARIOTableAdapter As Brirobex.BrirobexDatasetTableAdapters.TIPOS_PRODUTOS_INVENTARIOTableAdapter
    Friend WithEvents NovaSubCategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImprimirSubCategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PnlFilter As System.Windows.Forms.Panel
    Friend WithEvents ChkHideStock As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents LblTreePath As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CmbTiposInventario As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgvPrecos As System.Windows.Forms.DataGridView
    Friend WithEvents DgcPrecosTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgcPrecosTabela As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgcPrecosPreco As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BtnImparidades As System.Windows.Forms.Button

    Private m_blnCloseEnabled As Boolean
    Private m_filter As String
    ''' <summary>
    ''' At class level, Dim makes these fields Private. The Booleans start False, and the reference
    ''' fields stay Nothing until they are set.
    ''' </summary>
    Dim _modelContext As Brirobex.Model.ModelContext
    Dim Medida As Boolean
    Dim novoprod As Boolean
    ''' <summary>
    ''' Holds a DataGridView hit-test result and stays Nothing until one is stored.
    ''' </summary>
    Dim hit As DataGridView.HitTestInfo

End Class
