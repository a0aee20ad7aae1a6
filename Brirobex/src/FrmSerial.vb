' Partial Windows form holding state for one serial record and its per-document-type entries,
' releasing its designer components on disposal, and declaring grid columns plus two context menus
' with one item each.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSerial
    Inherits System.Windows.Forms.Form

#Region "Attributes"

    Private _modelContext As Model.ModelContext

    Private _serial As Model.SerialTable
    ''' <summary>
    ''' String keys are unique, so each key can point at only one record at a time.
    ''' </summary>
    Private _serialDocTypeList As Dictionary(Of String, Model.SerialDocTypeTable)
    Private _tiposDocumentosList As Dictionary(Of String, Model.TiposDocumentosTable)

    Private _id As Int32

    Private _types() As String
    Private _periods() As String

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, and skipped when none were
            ' created, so the finalizer path never touches other managed objects.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, base cleanup still runs if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DgcSerialDocTypeCounterUpdated1 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents DgcSerialDocTypeIsActive1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DgcSerialDocTypeIsDefault1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CtxSerial2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuComunicate2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CtxSerial1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuComunicate1 As System.Windows.Forms.ToolStripMenuItem
End Class
