<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFileToDoc
    Inherits System.Windows.Forms.Form

    'Descarta a substituição do formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.FbdSource = New System.Windows.Forms.FolderBrowserDialog()
        Me.GrpSource = New System.Windows.Forms.GroupBox()
        Me.BtnSource = New System.Windows.Forms.Button()
        Me.LblSource = New System.Windows.Forms.Label()
        Me.DgvData = New System.Windows.Forms.DataGridView()
        Me.DgcID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgcDocID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgcFilename = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgcDocument = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgcIsDuplicated = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DgcIsSelected = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GrpCommands = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BtnSubmit = New System.Windows.Forms.Button()
        Me.ChkAllNone = New System.Windows.Forms.CheckBox()
        Me.GrpLog = New System.Windows.Forms.GroupBox()
        Me.LstLog = New System.Windows.Forms.ListBox()
        Me.GrpSource.SuspendLayout()
        CType(Me.DgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpCommands.SuspendLayout()
        Me.GrpLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblTitle
        '
        Me.LblTitle.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.Location = New System.Drawing.Point(12, 9)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(760, 13)
        Me.LblTitle.TabIndex = 0
        Me.LblTitle.Text = "Associação de Ficheiros PDF a Faturas de Fornecedor"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FbdSource
        '
        Me.FbdSource.ShowNewFolderButton = False
        '
        'GrpSource
        '
        Me.GrpSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpSource.Controls.Add(Me.BtnSource)
        Me.GrpSource.Controls.Add(Me.LblSource)
        Me.GrpSource.Location = New System.Drawing.Point(12, 25)
        Me.GrpSource.Name = "GrpSource"
        Me.GrpSource.Size = New System.Drawing.Size(760, 53)
        Me.GrpSource.TabIndex = 1
        Me.GrpSource.TabStop = False
        Me.GrpSource.Text = "Pasta com PDFs"
        '
        'BtnSource
        '
        Me.BtnSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSource.Location = New System.Drawing.Point(721, 19)
        Me.BtnSource.Name = "BtnSource"
        Me.BtnSource.Size = New System.Drawing.Size(33, 23)
        Me.BtnSource.TabIndex = 3
        Me.BtnSource.Text = "..."
        Me.BtnSource.UseVisualStyleBackColor = True
        '
        'LblSource
        '
        Me.LblSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblSource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSource.Location = New System.Drawing.Point(6, 19)
        Me.LblSource.Name = "LblSource"
        Me.LblSource.Size = New System.Drawing.Size(709, 23)
        Me.LblSource.TabIndex = 2
        '
        'DgvData
        '
        Me.DgvData.AllowUserToAddRows = False
        Me.DgvData.AllowUserToDeleteRows = False
        Me.DgvData.AllowUserToResizeColumns = False
        Me.DgvData.AllowUserToResizeRows = False
        Me.DgvData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgcID, Me.DgcDocID, Me.DgcFilename, Me.DgcDocument, Me.DgcIsDuplicated, Me.DgcIsSelected})
        Me.DgvData.Enabled = False
        Me.DgvData.Location = New System.Drawing.Point(12, 84)
        Me.DgvData.MultiSelect = False
        Me.DgvData.Name = "DgvData"
        Me.DgvData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgvData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvData.Size = New System.Drawing.Size(760, 295)
        Me.DgvData.TabIndex = 4
        '
        'DgcID
        '
        Me.DgcID.DataPropertyName = "ID"
        Me.DgcID.Frozen = True
        Me.DgcID.HeaderText = "ID"
        Me.DgcID.Name = "DgcID"
        Me.DgcID.ReadOnly = True
        Me.DgcID.Visible = False
        '
        'DgcDocID
        '
        Me.DgcDocID.DataPropertyName = "DocID"
        Me.DgcDocID.Frozen = True
        Me.DgcDocID.HeaderText = "DocID"
        Me.DgcDocID.Name = "DgcDocID"
        Me.DgcDocID.ReadOnly = True
        Me.DgcDocID.Visible = False
        '
        'DgcFilename
        '
        Me.DgcFilename.DataPropertyName = "Filename"
        Me.DgcFilename.Frozen = True
        Me.DgcFilename.HeaderText = "Ficheiro"
        Me.DgcFilename.Name = "DgcFilename"
        Me.DgcFilename.ReadOnly = True
        Me.DgcFilename.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcFilename.Width = 200
        '
        'DgcDocument
        '
        Me.DgcDocument.DataPropertyName = "Document"
        Me.DgcDocument.Frozen = True
        Me.DgcDocument.HeaderText = "Documento"
        Me.DgcDocument.Name = "DgcDocument"
        Me.DgcDocument.ReadOnly = True
        Me.DgcDocument.Width = 200
        '
        'DgcIsDuplicated
        '
        Me.DgcIsDuplicated.DataPropertyName = "IsDuplicated"
        Me.DgcIsDuplicated.Frozen = True
        Me.DgcIsDuplicated.HeaderText = "Dup?"
        Me.DgcIsDuplicated.Name = "DgcIsDuplicated"
        Me.DgcIsDuplicated.ReadOnly = True
        Me.DgcIsDuplicated.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIsDuplicated.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcIsDuplicated.ToolTipText = "Duplicado?"
        Me.DgcIsDuplicated.Width = 50
        '
        'DgcIsSelected
        '
        Me.DgcIsSelected.DataPropertyName = "IsSelected"
        Me.DgcIsSelected.Frozen = True
        Me.DgcIsSelected.HeaderText = "V"
        Me.DgcIsSelected.Name = "DgcIsSelected"
        Me.DgcIsSelected.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgcIsSelected.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DgcIsSelected.ToolTipText = "Selecionado?"
        Me.DgcIsSelected.Width = 50
        '
        'GrpCommands
        '
        Me.GrpCommands.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpCommands.Controls.Add(Me.Button1)
        Me.GrpCommands.Controls.Add(Me.BtnSubmit)
        Me.GrpCommands.Controls.Add(Me.ChkAllNone)
        Me.GrpCommands.Location = New System.Drawing.Point(12, 496)
        Me.GrpCommands.Name = "GrpCommands"
        Me.GrpCommands.Size = New System.Drawing.Size(760, 53)
        Me.GrpCommands.TabIndex = 7
        Me.GrpCommands.TabStop = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.LightCoral
        Me.Button1.Location = New System.Drawing.Point(574, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 23)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Cancelar"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'BtnSubmit
        '
        Me.BtnSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSubmit.BackColor = System.Drawing.Color.LightGreen
        Me.BtnSubmit.Enabled = False
        Me.BtnSubmit.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSubmit.Location = New System.Drawing.Point(667, 24)
        Me.BtnSubmit.Name = "BtnSubmit"
        Me.BtnSubmit.Size = New System.Drawing.Size(87, 23)
        Me.BtnSubmit.TabIndex = 10
        Me.BtnSubmit.Text = "Associar >>>"
        Me.BtnSubmit.UseVisualStyleBackColor = False
        '
        'ChkAllNone
        '
        Me.ChkAllNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkAllNone.AutoSize = True
        Me.ChkAllNone.Enabled = False
        Me.ChkAllNone.Location = New System.Drawing.Point(6, 28)
        Me.ChkAllNone.Name = "ChkAllNone"
        Me.ChkAllNone.Size = New System.Drawing.Size(56, 17)
        Me.ChkAllNone.TabIndex = 8
        Me.ChkAllNone.Text = "Todos"
        Me.ChkAllNone.UseVisualStyleBackColor = True
        '
        'GrpLog
        '
        Me.GrpLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpLog.Controls.Add(Me.LstLog)
        Me.GrpLog.Location = New System.Drawing.Point(12, 385)
        Me.GrpLog.Name = "GrpLog"
        Me.GrpLog.Size = New System.Drawing.Size(760, 105)
        Me.GrpLog.TabIndex = 5
        Me.GrpLog.TabStop = False
        Me.GrpLog.Text = "Registo de Eventos"
        '
        'LstLog
        '
        Me.LstLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LstLog.FormattingEnabled = True
        Me.LstLog.Location = New System.Drawing.Point(6, 19)
        Me.LstLog.Name = "LstLog"
        Me.LstLog.Size = New System.Drawing.Size(748, 82)
        Me.LstLog.TabIndex = 6
        '
        'FrmFileToDoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.ControlBox = False
        Me.Controls.Add(Me.GrpLog)
        Me.Controls.Add(Me.GrpCommands)
        Me.Controls.Add(Me.DgvData)
        Me.Controls.Add(Me.GrpSource)
        Me.Controls.Add(Me.LblTitle)
        Me.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FrmFileToDoc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDF -> FAF"
        Me.GrpSource.ResumeLayout(False)
        CType(Me.DgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpCommands.ResumeLayout(False)
        Me.GrpCommands.PerformLayout()
        Me.GrpLog.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents FbdSource As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GrpSource As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSource As System.Windows.Forms.Button
    Friend WithEvents LblSource As System.Windows.Forms.Label
    Friend WithEvents DgvData As System.Windows.Forms.DataGridView
    Friend WithEvents GrpCommands As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BtnSubmit As System.Windows.Forms.Button
    Friend WithEvents ChkAllNone As System.Windows.Forms.CheckBox
    Friend WithEvents GrpLog As System.Windows.Forms.GroupBox
    Friend WithEvents LstLog As System.Windows.Forms.ListBox
    Friend WithEvents DgcID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgcDocID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgcFilename As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgcDocument As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DgcIsDuplicated As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DgcIsSelected As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
