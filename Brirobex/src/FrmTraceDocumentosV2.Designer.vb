<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTraceDocumentosV2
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTraceDocumentosV2))
        Me.TlvTracking = New WinControls.ListView.TreeListView()
        Me.ContainerColumnHeader1 = New WinControls.ListView.ContainerColumnHeader()
        Me.ContainerColumnHeader2 = New WinControls.ListView.ContainerColumnHeader()
        Me.ContainerColumnHeader3 = New WinControls.ListView.ContainerColumnHeader()
        Me.ContainerColumnHeader4 = New WinControls.ListView.ContainerColumnHeader()
        Me.ContainerColumnHeader5 = New WinControls.ListView.ContainerColumnHeader()
        Me.ContainerColumnHeader6 = New WinControls.ListView.ContainerColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PnlTracking = New System.Windows.Forms.Panel()
        Me.PnlTracking.SuspendLayout()
        Me.SuspendLayout()
        '
        'TlvTracking
        '
        Me.TlvTracking.BorderStyle = WinControls.ListView.Enums.BorderStyleType.Fixed3D
        Me.TlvTracking.Columns.AddRange(New WinControls.ListView.ContainerColumnHeader() {Me.ContainerColumnHeader1, Me.ContainerColumnHeader2, Me.ContainerColumnHeader3, Me.ContainerColumnHeader4, Me.ContainerColumnHeader5, Me.ContainerColumnHeader6})
        Me.TlvTracking.DefaultImageIndex = -1
        Me.TlvTracking.DefaultSelectedImageIndex = -1
        Me.TlvTracking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TlvTracking.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TlvTracking.ImageList = Me.ImageList1
        Me.TlvTracking.Location = New System.Drawing.Point(0, 0)
        Me.TlvTracking.MultiSelect = True
        Me.TlvTracking.Name = "TlvTracking"
        Me.TlvTracking.RowSelectColor = System.Drawing.Color.LimeGreen
        Me.TlvTracking.Size = New System.Drawing.Size(960, 537)
        Me.TlvTracking.TabIndex = 112
        Me.TlvTracking.TrackHistory = True
        '
        'ContainerColumnHeader1
        '
        Me.ContainerColumnHeader1.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContainerColumnHeader1.Text = "#"
        Me.ContainerColumnHeader1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ContainerColumnHeader1.Width = 40
        '
        'ContainerColumnHeader2
        '
        Me.ContainerColumnHeader2.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContainerColumnHeader2.Text = "Tipo"
        Me.ContainerColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ContainerColumnHeader2.Width = 50
        '
        'ContainerColumnHeader3
        '
        Me.ContainerColumnHeader3.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContainerColumnHeader3.Text = "Documentos"
        Me.ContainerColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ContainerColumnHeader3.Width = 365
        '
        'ContainerColumnHeader4
        '
        Me.ContainerColumnHeader4.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContainerColumnHeader4.Text = "Exportação"
        Me.ContainerColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ContainerColumnHeader4.Width = 340
        '
        'ContainerColumnHeader5
        '
        Me.ContainerColumnHeader5.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContainerColumnHeader5.Text = "Emissão"
        Me.ContainerColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ContainerColumnHeader5.Width = 70
        '
        'ContainerColumnHeader6
        '
        Me.ContainerColumnHeader6.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContainerColumnHeader6.Text = "Estado"
        Me.ContainerColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ContainerColumnHeader6.Width = 70
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "vermelho.png")
        Me.ImageList1.Images.SetKeyName(1, "amarelo.png")
        Me.ImageList1.Images.SetKeyName(2, "verde.png")
        '
        'PnlTracking
        '
        Me.PnlTracking.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PnlTracking.Controls.Add(Me.TlvTracking)
        Me.PnlTracking.Location = New System.Drawing.Point(12, 12)
        Me.PnlTracking.Name = "PnlTracking"
        Me.PnlTracking.Size = New System.Drawing.Size(960, 537)
        Me.PnlTracking.TabIndex = 114
        '
        'FrmTraceDocumentosV2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.PnlTracking)
        Me.Name = "FrmTraceDocumentosV2"
        Me.Text = "FrmTraceDocumentosV2"
        Me.PnlTracking.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TlvTracking As WinControls.ListView.TreeListView
    Friend WithEvents ContainerColumnHeader1 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ContainerColumnHeader2 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ContainerColumnHeader3 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ContainerColumnHeader4 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ContainerColumnHeader5 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ContainerColumnHeader6 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PnlTracking As System.Windows.Forms.Panel
End Class
