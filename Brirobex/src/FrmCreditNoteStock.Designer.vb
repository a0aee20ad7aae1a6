Imports System.Collections.Specialized

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCreditNoteStock
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblStockHeaderTitles As System.Windows.Forms.Label
    Friend WithEvents DgvStock As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSubmit As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents DgcID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcStockHeaderID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcStockHeaderCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcType As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcICode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIDocTypeID As DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn
    Friend WithEvents DgcIDocTypeCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIDocID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIDocCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIDocLineID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIDocLineCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIDocLineQuantity As DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn
    Friend WithEvents DgcDocTypeID As DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn
    Friend WithEvents DgcDocTypeCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcDocID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcDocCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcDocLineID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcDocLineCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcDocLineQuantity As DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn
    Friend WithEvents DgcOID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcOCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcODocTypeID As DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn
    Friend WithEvents DgcODocTypeCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcODocID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcODocCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcODocLineID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcODocLineCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcODocLineQuantity As DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn
    Friend WithEvents DgcInvDocTypeID As DevComponents.DotNetBar.Controls.DataGridViewIntegerInputColumn
    Friend WithEvents DgcInvDocTypeCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcInvDocID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcInvDocCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcInvDocLineID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcInvDocLineCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcInvDocLineQuantity As DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn
    Friend WithEvents DgcClientID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcClientCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcSupplierID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcSupplierCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcProductID As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcProductCode As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcStockDate As DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn
    Friend WithEvents DgcZQuantity As DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn
    Friend WithEvents DgcBQuantity As DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn
    Friend WithEvents DgcIQuantity As DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn
    Friend WithEvents DgcOQuantity As DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn
    Friend WithEvents DgcQuantity As DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn
    Friend WithEvents DgcComments As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIsArchived As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DgcIsActive As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DgcIsDeleted As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DgcCreatedAt As DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn
    Friend WithEvents DgcCreatedBy As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcUpdatedAt As DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn
    Friend WithEvents DgcUpdatedBy As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcDeletedAt As DevComponents.DotNetBar.Controls.DataGridViewDateTimeInputColumn
    Friend WithEvents DgcDeletedBy As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcOQuantityReasonText As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcOQuantityReasonQuantity As DevComponents.DotNetBar.Controls.DataGridViewDoubleInputColumn
    Friend WithEvents DgcDocLineCode2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcProductCode2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcDocLineQuantity2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcSeparator1 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcInvDocCode2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcInvDocLineCode2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcInvDocLineQuantity2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcSeparator2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcODocCode2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcODocLineCode2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcODocLineQuantity2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcOCode2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcSeparator3 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcICode2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIDocCode2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIDocLineCode2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIDocLineQuantity2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcSeparator4 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcIQuantity2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgcOQuantity2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgcOQuantityReasonQuantity2 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn

    Private _documentoCb As Model.DocumentoCbTable

    Private _stockBodyList As OrderedDictionary

End Class
