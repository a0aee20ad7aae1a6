' Declares the fields of the Documentos form, a Windows Forms window built as a partial class:
' controls, menu items, grid columns, data-access components and private state. Typed table
' adapters load tables of a BrirobexDataset instance, and BindingSource components connect those
' tables to the grids, text boxes and check boxes. The TableAdapterManager can write changes from
' several adapters back in one pass. Nearly every control is declared WithEvents, so Handles
' clauses in the class can attach to its events. The private fields at the end hold SQL text,
' flags, mail settings, a document-line dictionary and counters that persist between event
' handlers for the life of the form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    'Requerido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Single typed dataset instance used by the adapters and binding sources below. A
    ''' BindingSource keeps a reference to the dataset object it was bound to, so assigning a new
    ''' dataset to this field would leave existing bindings showing the old instance's tables.
    ''' </summary>
    Friend WithEvents BrirobexDataSet As BrirobexDataset
    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to the control's events, and
    ''' reassigning the field moves those handlers from the old object to the new one. Friend opens
    ''' the field to any code in the same assembly, so other forms can read or change these controls
    ''' directly.
    ''' </summary>
    Friend WithEvents DGWorks As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CódigoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContribuinteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TelefoneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripTextBox wraps an ordinary TextBox, reachable through its TextBox property when a
    ''' member the tool strip item does not expose is needed.
    ''' </summary>
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents QuantidadeLabel As System.Windows.Forms.Label
    Friend WithEvents btnDeleteLinha As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A BindingNavigator only moves, adds and removes items in the BindingSource assigned to its
    ''' BindingSource property. Those changes stay in the dataset until a table adapter or the
    ''' TableAdapterManager writes them back.
    ''' </summary>
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents QuantidadeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cod_ProdLabel As System.Windows.Forms.Label
    Friend WithEvents CodigoTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Codigo_AutoTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Codigo_AutoTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TpProdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DGPrecoWorks As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Typed table adapters read rows into their dataset table with Fill and send inserts, updates
    ''' and deletes back with Update. With ClearBeforeFill left at its default of True, each Fill
    ''' empties the table before loading, so rows from an earlier query on the same table are gone
    ''' afterwards.
    ''' </summary>
    Friend WithEvents OBRASTableAdapter As Brirobex.BrirobexDatasetTableAdapters.OBRASTableAdapter
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PERFIL_VD_FACTURABindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A BindingSource tracks a current position, and controls bound through it show the row at
    ''' Position. When the list is empty, Position is -1 and Current is Nothing, so code reading
    ''' Current must allow for that case.
    ''' </summary>
    Friend WithEvents OBRASBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PRODUTOSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.PRODUTOSTableAdapter
    Friend WithEvents CLIENTESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MODO_CALCULOTableAdapter As Brirobex.BrirobexDatasetTableAdapters.MODO_CALCULOTableAdapter
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ModificadoTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' With ThreeState off, a CheckBox has only checked and unchecked, so a database null bound to
    ''' Checked has no state of its own to show.
    ''' </summary>
    Friend WithEvents OPrintedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents DescontosTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ValorDescPPTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Totals shown in these text boxes are strings. Converting them back to numbers follows the
    ''' current culture, so text such as 1,50 parses as one and a half only where the comma is the
    ''' decimal separator; elsewhere it reads as one hundred and fifty.
    ''' </summary>
    Friend WithEvents GrandTotalTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AgrvEnergeticoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ValorIvaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ValorTotalTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CstTranspTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Valor_BaseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodReciboTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A DateTimePicker always holds a DateTime in Value, so it cannot show an empty date. A null
    ''' date column bound to it has no blank state to display.
    ''' </summary>
    Friend WithEvents DataEmissaoDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Peso_TotalTextBox As System.Windows.Forms.TextBox
    Friend WithEvents N_LinhasTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Total_PCTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ObservacoesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDescrObra As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Cod_ObraTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RequisicaoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodigoTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNomeCliente As System.Windows.Forms.TextBox
    Friend WithEvents Nome_ClienteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Codigo_AutoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cod_ClienteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Data_PedidoDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Data_EntregaDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PRODUTOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Desconto_3TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Desconto_2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Desconto_1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Preco_UnitTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Preco_M2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescricaoTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents NotasTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Preco_TotalTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescontosTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Codigo_AutoTextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents NotasLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A ContextMenuStrip opens only for controls whose ContextMenuStrip property points to it, or
    ''' when code calls Show. Its SourceControl then tells which control was right-clicked, which is
    ''' how one menu can serve several grids.
    ''' </summary>
    Friend WithEvents MenuWork As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoverLinhaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescricaoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TRANSFORM_CBDataGridView As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Named column fields like this one let code index cells by column object or Name instead of
    ''' by position, so reordering columns in the grid does not change which cell is read.
    ''' </summary>
    Friend WithEvents Descricao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TRANSFORM_CBBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ABRVDOCSTableAdapter As Brirobex.BrirobexDatasetTableAdapters.ABRVDOCSTableAdapter
    Friend WithEvents CLIENTESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.CLIENTESTableAdapter
    Friend WithEvents MODO_CALCULOBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Setting Filter or Sort on a BindingSource changes only the view. Rows stay in the dataset
    ''' table, so counts or sums taken from the table include rows the bound grid hides.
    ''' </summary>
    Friend WithEvents DOCUMENTO_CBBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DOCUMENTO_CBTableAdapter As Brirobex.BrirobexDatasetTableAdapters.DOCUMENTO_CBTableAdapter
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents DOCUMENTO_BBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DOCUMENTO_BTableAdapter As Brirobex.BrirobexDatasetTableAdapters.DOCUMENTO_BTableAdapter
    ''' <summary>
    ''' In a bound grid, each text box column's DataPropertyName picks the dataset column it shows.
    ''' The numbered field names say nothing about which data column each one displays, and the gaps
    ''' in the numbering carry no meaning.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' If a BindingSource uses another BindingSource as DataSource and a relation name as
    ''' DataMember, it lists only the rows related to the parent's current row and refreshes
    ''' whenever the parent's Position changes.
    ''' </summary>
    Friend WithEvents DOCUMENTO_LNBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DOCUMENTO_LNTableAdapter As Brirobex.BrirobexDatasetTableAdapters.DOCUMENTO_LNTableAdapter
    ''' <summary>
    ''' When a button is set as a navigator's AddNewItem, clicking it calls AddNew on the
    ''' BindingSource. That appends a new row that exists only in memory until a save writes it to
    ''' the database.
    ''' </summary>
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeleteFactura As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A value still being typed in a bound control reaches the dataset only after Validate and the
    ''' BindingSource's EndEdit run. A save that skips them can write the row without that last
    ''' edit.
    ''' </summary>
    Friend WithEvents DOCUMENTO_CBBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents OrçamentoAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn41 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn42 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn43 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn44 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NotasDeDébitoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxmnuDocs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EstadoDoDocumentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RastrearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrioritarioCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Cod_ClienteLabel As System.Windows.Forms.Label
    Friend WithEvents FORNECEDORESBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FORNECEDORESTableAdapter As Brirobex.BrirobexDatasetTableAdapters.FORNECEDORESTableAdapter
    Friend WithEvents MenuStrip2 As System.Windows.Forms.MenuStrip
    Friend WithEvents PesquisaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CódigoDaFacturaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CódigoClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NomeClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataDeEmissaoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents DOCUMENTO_CBDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents GridLinhas As System.Windows.Forms.DataGridView
    Friend WithEvents GridWork1 As System.Windows.Forms.DataGridView
    Friend WithEvents GridWork2 As System.Windows.Forms.DataGridView
    Friend WithEvents GridWork3 As System.Windows.Forms.DataGridView
    Friend WithEvents Painel_DocCB As System.Windows.Forms.Panel
    Friend WithEvents GuiaDeDevoluçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label30 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each of the fifteen Cod text boxes from here to CodOrcTextBox, not counting the
    ''' TableAdapterManager field between them, has an Export_ check box further down with the same
    ''' suffix; CodOrc pairs with Export_ORC.
    ''' </summary>
    Friend WithEvents CodFTTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodOPMTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodOPNCTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodOPTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodGTOTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodGTTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodGRMTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' UpdateAll on a TableAdapterManager saves the dataset through its assigned adapters inside
    ''' one transaction. It follows the dataset relations, running inserts and updates parent-first
    ''' and deletes child-first, so a child row is never written before the parent it references.
    ''' </summary>
    Friend WithEvents TableAdapterManager As Brirobex.BrirobexDatasetTableAdapters.TableAdapterManager
    Friend WithEvents CodENCTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodEMPTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodDEVTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodVNDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodNTCTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodNTDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodOPMTTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodOrcTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A bound check box raises CheckedChanged as soon as it is clicked. Its value is written to
    ''' the data source according to the binding's DataSourceUpdateMode, which by default waits
    ''' until the control is validated.
    ''' </summary>
    Friend WithEvents Export_OPNCCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_OPCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_GTOCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_GTCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_GRMCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_ENCCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_EMPCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_DEVCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_VNDCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_NTCCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_NTDCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_OPMTCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_ORCCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_FTCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Export_OPMCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CodDocForTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataDocForDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Data_PedidoLabel As System.Windows.Forms.Label
    Friend WithEvents Data_EntregaLabel As System.Windows.Forms.Label
    Friend WithEvents QuantProduzirTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Panel6 As BSE.Windows.Forms.Panel
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ApagarDocumentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UMedidaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ImprimirEtiquetasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EtiquetaAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EtiquetaBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ComLogotipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SemLogotipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Valor3TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Valor2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Valor1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrecoBaseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ValorCXTPTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ValorCXDPTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrecoManualCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Taxa_IvaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Valor_IvaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Vd1 As System.Windows.Forms.ComboBox
    Friend WithEvents VendasADinheiroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Cell values of a text box column are typed as Object, so values read from AGValor need
    ''' converting before arithmetic. A cell never filled reads as Nothing, and one bound to a
    ''' database null reads as DBNull.
    ''' </summary>
    Friend WithEvents DGridAgravamentos As System.Windows.Forms.DataGridView
    Friend WithEvents AGDescricao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AGValor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AGMetodo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents ReferenciaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmitirCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GridDocLN As System.Windows.Forms.DataGridView
    Friend WithEvents GridDocCB As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' An image column draws a placeholder picture in cells with no value unless its cell style
    ''' NullValue is set to Nothing.
    ''' </summary>
    Friend WithEvents SinalDataGridViewImageColumn As System.Windows.Forms.DataGridViewImageColumn
    ''' <summary>
    ''' A ToolStripComboBox has SelectedIndex -1 and SelectedItem Nothing until an item is chosen,
    ''' so reading these two before the lists are filled gives no selection.
    ''' </summary>
    Friend WithEvents cboMeses As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cboAnos As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents GuiasToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GuiaDeRemessaToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GuiaDeTransporteToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GuiaDeTransporteObraToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents MdCalcComboBox As ComboBox
    Friend WithEvents ChMdCalcCheckBox As CheckBox
    Friend WithEvents CPrdDescTextBox As TextBox
    Friend WithEvents QtCPrdTextBox As TextBox
    ''' <summary>
    ''' A ToolStripComboBox uses the DropDown style by default, so the user can type text that
    ''' matches no item. Text can therefore differ from SelectedItem, which stays Nothing in that
    ''' case.
    ''' </summary>
    Friend WithEvents TDocs As ToolStripComboBox
    Friend WithEvents Remover2ªViaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BloquearExportaçõesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DesbloquaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EtiquetaPequenaBToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnCalculaLinhas As ToolStripButton
    Friend WithEvents MarcaDocumentoEmContenciosoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DesmarcarDocumentoDeContenciosoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As ToolStripSeparator
    Friend WithEvents ToolStripButton10 As ToolStripButton
    Friend WithEvents ToolStripMenuItem20 As ToolStripSeparator
    Friend WithEvents ListagemDeDocumentosToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' The order of these field declarations does not set the tree's column order. Column order
    ''' comes from the order the headers are added to the tree's Columns collection.
    ''' </summary>
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader8 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader9 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader10 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader11 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle3 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ColumnHeader12 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader13 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents btnAdicionaDesconto As ToolStripButton
    Friend WithEvents DesbloquearDocumentoAbertoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnVZeroLinhas As ToolStripButton
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents TipoDespesaComboBox As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ISENCOES_IVABindingSource As BindingSource
    Friend WithEvents ISENCOES_IVATableAdapter As BrirobexDatasetTableAdapters.ISENCOES_IVATableAdapter
    ''' <summary>
    ''' Hiding a Panel hides every grid and menu placed on it. A child control also reports Visible
    ''' as False while its parent is hidden, even when its own setting is True.
    ''' </summary>
    Friend WithEvents Painel_Pesq_Artigo As Panel
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents DataGridView4 As DataGridView
    Friend WithEvents DataGridView5 As DataGridView
    Friend WithEvents DataGridView6 As DataGridView
    Friend WithEvents DataGridView7 As DataGridView
    Friend WithEvents DataGridView8 As DataGridView
    Friend WithEvents DataGridView9 As DataGridView
    Friend WithEvents MenuStrip4 As MenuStrip
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripTextBox4 As ToolStripTextBox
    Friend WithEvents SubCategoriaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CategoriaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DescriçãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PRODUTOSDataGridView As DataGridView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents AlterarMatriculaDataDeCargaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RequisicaoLNTextBox As TextBox
    Friend WithEvents NIFTextBox As TextBox
    Friend WithEvents btnCodAT As ToolStripButton
    Friend WithEvents CopiarDocumentoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RIsencaoComboBox As ComboBox
    Friend WithEvents btnRisenIva As ToolStripButton
    ''' <summary>
    ''' When a ComboBox takes its items from a BindingSource, SelectedValue returns the ValueMember
    ''' column of the chosen row, or Nothing when no row is selected. Text shows the DisplayMember
    ''' column.
    ''' </summary>
    Friend WithEvents cboPagamento As ComboBox
    Friend WithEvents COND_PAGAMENTOBindingSource As BindingSource
    Friend WithEvents COND_PAGAMENTOTableAdapter As BrirobexDatasetTableAdapters.COND_PAGAMENTOTableAdapter
    Friend WithEvents AlterarDadosDeEnvioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlterarObservaçõesDocumentoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Percent_RetencaoTextbox As TextBox
    Friend WithEvents Valor_RetencaoTextbox As TextBox
    Friend WithEvents Valor_Sem_RetencaoTextbox As TextBox
    Friend WithEvents ToolStripDropDownButton3 As ToolStripDropDownButton
    Friend WithEvents ImportarExcelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlterarVendedorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents txtObsInternas As TextBox
    Friend WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents GerarPackingListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As ToolStripSeparator
    Friend WithEvents InserirImagemDaLinhaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemoverImagemDaLinhaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VisualizarImagemDaLinhaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents AnexarImagemAoDocumentoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VisualizarImagensAnexadasAoDocumentoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As ToolStripSeparator
    Friend WithEvents MarcarDocumentoComReclamaçãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DesmarcarDocumentoComReclamaçãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As ToolStripSeparator
    Friend WithEvents SEPACheckBox As CheckBox
    Friend WithEvents MarcarDocumentoComPagamentoSEPAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DesmarcarDocumentoComPagamentoSEPAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As ToolStripSeparator
    Friend WithEvents cboRefForn As ComboBox
    Friend WithEvents lblRefFor As Label
    Friend WithEvents BtnSendEmail As ToolStripButton
    Friend WithEvents VerificarPagamentosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MoedaTextBox As TextBox
    Friend WithEvents MoedaSecTextBox As TextBox
    Friend WithEvents CambioTextBox As TextBox
    Friend WithEvents MargensDeDocumentoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StockRastrearLinhaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EtiquetaParaStockToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ChkPronto As CheckBox
    Friend WithEvents ChkExecuting As CheckBox
    ''' <summary>
    ''' A click in a checkbox column only changes the cell's edited value. CellValueChanged and the
    ''' bound data see the new state after the edit is committed, for example by calling CommitEdit
    ''' when CurrentCellDirtyStateChanged fires.
    ''' </summary>
    Friend WithEvents Emitir As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IMG As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoAutoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodDoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodDocFor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cod_Cliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nome_Cliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataDocFor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataEmissao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Data_Pedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Data_Entrega As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RequisicaoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AreaTotalDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NLinhasDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalPCDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModificadoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ObservacoesDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CBarrasDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PesoTotalDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' In a checkbox column bound to a nullable field, a null cell's Value is DBNull. CBool on
    ''' DBNull throws InvalidCastException, so code reading these cells has to test for DBNull
    ''' first.
    ''' </summary>
    Friend WithEvents OPrintedDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ValorBaseDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescontosDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CstTranspDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValorTotalDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValorIvaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AgrvEnergeticoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GrandTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescontoPPDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PercentDescontoPPDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValorDescPPDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PercentDescontoGlobalDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescontosGlobaisDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodReciboDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Export_GRM As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodGRMDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExportGTDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodGTDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExportGTODataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodGTODataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExportOPDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodOPDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExportOPNCDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodOPNCDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExportOPMDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodOPMDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalVDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodObraDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ViaturaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocalCargaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocalDescargaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataCargaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HoraCargaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MoradaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocalidadeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodPostalDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CidadeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PaisDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MesmoDestinoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TipoDocDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Export_FT As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodFTDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CriadoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodOrcDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExportORCDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodOPMTDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExportOPMTDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodNTDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExportNTDDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodNTCDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExportNTCDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodVNDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExportVNDDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Pronto As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Executing As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents OptimizadoDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AreaOptzDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnHeaderRef_Forn As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents CmbExecutingIDocCode As ComboBox
    Friend WithEvents TxtExisten_Dispon As TextBox
    Friend WithEvents TxtExistencias As TextBox
    Friend WithEvents RastrearV2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so its handler
    ''' can touch controls directly. A long handler blocks the form, and ticks are delayed, not run
    ''' in parallel.
    ''' </summary>
    Friend WithEvents TmrInEditLock As System.Windows.Forms.Timer
    Friend WithEvents CmbSerial As ComboBox
    Friend WithEvents TsmiLiquidarDoc As ToolStripMenuItem
    Friend WithEvents LblPreviousPrices As Label
    Friend WithEvents ReenviaEmailsSEPAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabAddressTo As TabControl
    Friend WithEvents TapAddressToInvoiceAddress As TabPage
    Friend WithEvents TapAddressToSendAddress As TabPage
    Friend WithEvents GrpAddressTo As GroupBox
    Friend WithEvents TxtAddressTo_City As TextBox
    Friend WithEvents TxtAddressTo_PostalCode As TextBox
    Friend WithEvents TxtAddressTo_Detail As TextBox
    Friend WithEvents TxtAddressTo_Name As TextBox
    Friend WithEvents CmbAddressTo_Country As ComboBox
    Friend WithEvents btnOutrosDestinos As Button

    ''' <summary>
    ''' Typed as Object, so it starts as Nothing rather than False. Any test of it against True or
    ''' False goes through Visual Basic's runtime conversion of the stored object.
    ''' </summary>
    Private _isFormLoaded As Object
    ''' <summary>
    ''' Starts False when the form is created and keeps whatever value is set until changed.
    ''' </summary>
    Private m_blnCloseEnabled As Boolean
    ''' <summary>
    ''' Mail settings are all strings, port and SSL included, so the sending code has to convert
    ''' them. CInt of an unassigned field yields 0 and CBool yields False rather than an error, so a
    ''' missing setting surfaces only when the connection is attempted.
    ''' </summary>
    Private _emailNotifySmtp As String
    Private _emailNotifyPort As String
    Private _emailNotifySsl As String
    Private _emailNotifyFrom As String
    Private _emailNotifyBcc As String
    Private _emailNotifyUsername As String
    Private _emailNotifyPassword As String
    ''' <summary>
    ''' Nothing until a DataTable is assigned, so reading its Rows before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private _documentExportedStatusDataTable As DataTable
    ''' <summary>
    ''' SQL text lives in fields rather than locals, so text left by one handler is still there when
    ''' another runs. Code that reuses one of these fields must overwrite it completely before
    ''' executing it.
    ''' </summary>
    Private strSQL As String
    Private strSQL_VD As String
    Private strSQL2 As String
    Private CodOrdem As String
    Private NotPrinted As String
    Private TProd As String
    ''' <summary>
    ''' These Boolean flags start False when the form is created and keep their value between event
    ''' handlers. A flag set on one path stays set for the next event until code clears it.
    ''' </summary>
    Private NoPrint As Boolean
    Private NoPrint2 As Boolean
    Private NewReg As Boolean
    Private NewCorte As Boolean
    Private NovoPedido As Boolean
    Private Sucesso As Boolean
    ''' <summary>
    ''' The only Public field in this list, so code that creates the form can set it before showing
    ''' it. Until then it holds 0.
    ''' </summary>
    Public TpDoc As Integer
    Private LastRef As String
    Private LastNotas As String
    Private LastVd1 As String
    Private LastPM2 As String
    Private EditReg As Boolean
    Private ExportaContab As Boolean
    Private LastPManual As Boolean
    Private EditDoc As Boolean
    ''' <summary>
    ''' Starts at 0, which is also a valid index for a grid's first row, so the value alone cannot
    ''' mean that no row has been chosen.
    ''' </summary>
    Private Nrow As Integer
    Private msg As String
    ''' <summary>
    ''' Nothing until a Dictionary is created. String keys compare ordinally and case-sensitively by
    ''' default. Add throws ArgumentException on a duplicate key, while assigning through the
    ''' indexer replaces the earlier entry.
    ''' </summary>
    Private _documentoLnListBegin As Dictionary(Of String, Model.DocumentoLnTable)
    Private _modelContext As Model.ModelContext
    ''' <summary>
    ''' A Short holds -32768 to 32767. With Visual Basic's default overflow checking, incrementing
    ''' past 32767 throws OverflowException, so the counter must be reset before it can climb that
    ''' far.
    ''' </summary>
    Private _tmrInEditLockFailCount As Short
    ''' <summary>
    ''' A background Thread must not touch Windows Forms controls directly. Work that updates the
    ''' form from it has to go through Invoke or BeginInvoke on a control so that it runs on the UI
    ''' thread.
    ''' </summary>
    Private threadUpdate As System.Threading.Thread
    Private cdp As String
    Private AltOpti_1 As Integer
    Private AltOpti_2 As Integer
    Private AltOpti_3 As Integer
    Private LargOpti_1 As Integer
    Private LargOpti_2 As Integer
    Private LargOpti_3 As Integer
    Private NVidro As Integer
    Private outCLvo As WinControls.ListView.ContainerListViewObject
    Private ValorTrb As String
    Private AVidro As Integer
    Private UsouAgravamentoMinimo As Boolean
    Private LL As String
    ''' <summary>
    ''' Holds the result of DataGridView.HitTest for a point. RowIndex and ColumnIndex are -1 when
    ''' the point falls on headers or empty space, so they must be checked before indexing the
    ''' grid's rows or cells.
    ''' </summary>
    Private hit As DataGridView.HitTestInfo
    Private NewJanela As Boolean
    Private LinhasDivididas As String

End Class
