<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Pagamentos_Automaticos_ClientesNew
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GrpClientes As System.Windows.Forms.GroupBox
    Friend WithEvents DgvClientes As System.Windows.Forms.DataGridView
    Friend WithEvents GrpDocumentos As System.Windows.Forms.GroupBox
    Friend WithEvents DgvPagamentos As System.Windows.Forms.DataGridView
    Friend WithEvents TstPagamentos As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnToolbarSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnToolbarCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents PnlList As System.Windows.Forms.Panel
    Friend WithEvents MnuPagamentos As System.Windows.Forms.MenuStrip
    Friend WithEvents LblPagamentosFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TxtPagamentosFilter As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents PnlDetail As System.Windows.Forms.Panel
    Friend WithEvents TxtPagamentoCodigo As System.Windows.Forms.TextBox
    Friend WithEvents TxtPagamentoEntidadeCodigo As System.Windows.Forms.TextBox
    Friend WithEvents DtpPagamentoDataEmissao As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtPagamentoEntidadeNome As System.Windows.Forms.TextBox
    Friend WithEvents TxtPagamentoDocumentoCodigo As System.Windows.Forms.TextBox
    Friend WithEvents TxtPagamentoTransferenciaNib As System.Windows.Forms.TextBox
    Friend WithEvents TxtPagamentoValor As System.Windows.Forms.TextBox
    Friend WithEvents RadPagamentoTipoLetra As System.Windows.Forms.RadioButton
    Friend WithEvents RadPagamentoTipoTransferencia As System.Windows.Forms.RadioButton
    Friend WithEvents RadPagamentoTipoNumerario As System.Windows.Forms.RadioButton
    Friend WithEvents RadPagamentoTipoCheque As System.Windows.Forms.RadioButton
    Friend WithEvents GrpPagamentoDocumento As System.Windows.Forms.GroupBox
    Friend WithEvents GrpPagamentoTransferencia As System.Windows.Forms.GroupBox
    Friend WithEvents GrpPagamentoTipo As System.Windows.Forms.GroupBox
    Friend WithEvents PnlTransition As System.Windows.Forms.Panel
    Friend WithEvents BtnToolbarCompute As System.Windows.Forms.ToolStripButton
    Friend WithEvents DgvPagamentoDocumentos As System.Windows.Forms.DataGridView
    Friend WithEvents NomeForn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TxtPagamentoDescontos As System.Windows.Forms.TextBox
    Friend WithEvents RadPagamentoTipoEncontroContas As System.Windows.Forms.RadioButton
    Friend WithEvents RadPagamentoTipoDebitoConta As System.Windows.Forms.RadioButton
    Friend WithEvents BtnToolbarRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents DgvClienteDocumentos As System.Windows.Forms.DataGridView
    Friend WithEvents TxtPagamentoValorAtribuido As System.Windows.Forms.TextBox
    Friend WithEvents TxtPagamentoValorNaoAtribuido As System.Windows.Forms.TextBox
    Friend WithEvents TxtPagamentoCredito As System.Windows.Forms.TextBox
    Friend WithEvents RadPagamentoTipoConta As System.Windows.Forms.RadioButton
    Friend WithEvents BtnToolbarCreate As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnToolbarCreateNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnToolbarCreateDevolucao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblClienteDividaValue As System.Windows.Forms.Label
    Friend WithEvents LblDocumentoDividaValue As System.Windows.Forms.Label
    Friend WithEvents LblDocumentoDividaCurrency As System.Windows.Forms.Label
    Friend WithEvents LblDocumentoDividaPercentValue As System.Windows.Forms.Label
    Friend WithEvents LblClienteDividaCurrency As System.Windows.Forms.Label
    Friend WithEvents LblClienteDivida As System.Windows.Forms.Label
    Friend WithEvents LblDocumentoDividaPercent As System.Windows.Forms.Label
    Friend WithEvents LblDocumentoDivida As System.Windows.Forms.Label
    Friend WithEvents TxtPagamentoModificado As System.Windows.Forms.TextBox
    Friend WithEvents TxtPagamentoCriado As System.Windows.Forms.TextBox
    Friend WithEvents BtnToolbarReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnToolbarPrint As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnToolbarPrintLogo1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnToolbarPrintLogo0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnToolbarPrintList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmbPagamentoDocumentoBanco As System.Windows.Forms.ComboBox
    Friend WithEvents BtnPagamentoDocumento As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LblPagamentoDocumentoCodigo As System.Windows.Forms.Label
    Friend WithEvents MnuPagamentosContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BtnPagamentosAnexoCreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnPagamentosAnexoView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmbPagamentosMesesFilter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents CmbPagamentosAnosFilter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents BtnPagamentoValorUnlock As System.Windows.Forms.Button
    Friend WithEvents TxtPagamentoDescricao As System.Windows.Forms.TextBox
    Friend WithEvents MnuClientes As System.Windows.Forms.MenuStrip
    Friend WithEvents LblClientesFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TxtClientesFind As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents LblPagamentoPaymentStatus As System.Windows.Forms.Label
    Friend WithEvents RadPagamentoTipoMultibanco As System.Windows.Forms.RadioButton
    Friend WithEvents DtpPagamentoDocumentoData As System.Windows.Forms.DateTimePicker
    Friend WithEvents BtnToolbarEmail As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton

End Class
