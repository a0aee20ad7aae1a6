Partial Public Class Tree_Export_Doc
    Inherits System.Windows.Forms.Form

#Region "Variaveis de Classe"

    ''' <summary>
    ''' Declared here but never read or written in this designer code, so nothing in
    ''' InitializeComponent depends on its value.
    ''' </summary>
    Private _modelContext As Model.ModelContext
    Private _tpExportacao As String
    Private _novoDocumento As String
    ''' <summary>
    ''' Each string key maps to its own List(Of Long), so a new key needs its list created first,
    ''' because reading a missing key through the indexer throws KeyNotFoundException.
    ''' </summary>
    Private _dataToExport As Dictionary(Of String, List(Of Long))
    ''' <summary>
    ''' A List(Of String) keeps duplicates and insertion order, and Contains scans it linearly.
    ''' </summary>
    Private _dataExported As List(Of String)

#End Region

    'Form esta substituindo o Dispose para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Form still releases its handle and child controls even if
        ' disposing the components container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed objects must
            ' not be touched. The container holds CtxDQuantity, the only item created with
            ' Me.components.
            If disposing AndAlso components IsNot Nothing Then
                ' Controls added to Me.Controls are not in this container; they are disposed by
                ' MyBase.Dispose as child controls.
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
        Me.components = New System.ComponentModel.Container()
        Me.BtnClearFilter = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridLinhasExp = New System.Windows.Forms.DataGridView()
        Me.ToolStripComboBoxAno2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBoxAno1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.GridWork3 = New System.Windows.Forms.DataGridView()
        Me.GridWork2 = New System.Windows.Forms.DataGridView()
        Me.GridLinhas = New System.Windows.Forms.DataGridView()
        Me.GridWork1 = New System.Windows.Forms.DataGridView()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PesquisaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CódigoClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomeClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TreeListView = New WinControls.ListView.TreeListView()
        Me.ContainerColumnHeader1 = New WinControls.ListView.ContainerColumnHeader()
        Me.ContainerColumnHeader3 = New WinControls.ListView.ContainerColumnHeader()
        Me.ContainerColumnHeader4 = New WinControls.ListView.ContainerColumnHeader()
        Me.ContainerColumnHeader5 = New WinControls.ListView.ContainerColumnHeader()
        Me.ContainerColumnHeader6 = New WinControls.ListView.ContainerColumnHeader()
        Me.ContainerColumnHeader7 = New WinControls.ListView.ContainerColumnHeader()
        Me.ContainerColumnHeader2 = New WinControls.ListView.ContainerColumnHeader()
        Me.BtnRefresh = New System.Windows.Forms.Button()
        Me.CtxDQuantity = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TsmiLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.TstxtDQuantity = New System.Windows.Forms.ToolStripTextBox()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.GridLinhasExp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridWork3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridWork2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridLinhas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridWork1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.CtxDQuantity.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnClearFilter
        '
        Me.BtnClearFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnClearFilter.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnClearFilter.Location = New System.Drawing.Point(13, 525)
        Me.BtnClearFilter.Name = "BtnClearFilter"
        Me.BtnClearFilter.Size = New System.Drawing.Size(84, 25)
        Me.BtnClearFilter.TabIndex = 119
        Me.BtnClearFilter.Text = "Limpar Filtro"
        Me.BtnClearFilter.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnCancel.Location = New System.Drawing.Point(663, 525)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(66, 25)
        Me.BtnCancel.TabIndex = 117
        Me.BtnCancel.Text = "&Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(200, 16)
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(799, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = "Seleccione documentos a exportar..."
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 559)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(814, 22)
        Me.StatusStrip1.TabIndex = 116
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOK.Location = New System.Drawing.Point(736, 525)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(66, 25)
        Me.btnOK.TabIndex = 114
        Me.btnOK.Text = "&Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'GridLinhasExp
        '
        Me.GridLinhasExp.AllowUserToAddRows = False
        Me.GridLinhasExp.AllowUserToDeleteRows = False
        Me.GridLinhasExp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridLinhasExp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        Me.GridLinhasExp.Location = New System.Drawing.Point(458, 277)
        Me.GridLinhasExp.Name = "GridLinhasExp"
        Me.GridLinhasExp.ReadOnly = True
        Me.GridLinhasExp.RowHeadersVisible = False
        Me.GridLinhasExp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridLinhasExp.Size = New System.Drawing.Size(68, 118)
        Me.GridLinhasExp.TabIndex = 109
        '
        'ToolStripComboBoxAno2
        '
        Me.ToolStripComboBoxAno2.Name = "ToolStripComboBoxAno2"
        Me.ToolStripComboBoxAno2.Size = New System.Drawing.Size(90, 23)
        '
        'ToolStripComboBoxAno1
        '
        Me.ToolStripComboBoxAno1.Name = "ToolStripComboBoxAno1"
        Me.ToolStripComboBoxAno1.Size = New System.Drawing.Size(90, 23)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(41, 23)
        Me.ToolStripMenuItem1.Text = "Ano"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(350, 23)
        '
        'GridWork3
        '
        Me.GridWork3.AllowUserToAddRows = False
        Me.GridWork3.AllowUserToDeleteRows = False
        Me.GridWork3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridWork3.Location = New System.Drawing.Point(239, 353)
        Me.GridWork3.Name = "GridWork3"
        Me.GridWork3.ReadOnly = True
        Me.GridWork3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridWork3.Size = New System.Drawing.Size(68, 56)
        Me.GridWork3.TabIndex = 111
        '
        'GridWork2
        '
        Me.GridWork2.AllowUserToAddRows = False
        Me.GridWork2.AllowUserToDeleteRows = False
        Me.GridWork2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridWork2.Location = New System.Drawing.Point(165, 352)
        Me.GridWork2.Name = "GridWork2"
        Me.GridWork2.ReadOnly = True
        Me.GridWork2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridWork2.Size = New System.Drawing.Size(68, 56)
        Me.GridWork2.TabIndex = 110
        '
        'GridLinhas
        '
        Me.GridLinhas.AllowUserToAddRows = False
        Me.GridLinhas.AllowUserToDeleteRows = False
        Me.GridLinhas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridLinhas.Location = New System.Drawing.Point(16, 349)
        Me.GridLinhas.Name = "GridLinhas"
        Me.GridLinhas.ReadOnly = True
        Me.GridLinhas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridLinhas.Size = New System.Drawing.Size(68, 56)
        Me.GridLinhas.TabIndex = 108
        '
        'GridWork1
        '
        Me.GridWork1.AllowUserToAddRows = False
        Me.GridWork1.AllowUserToDeleteRows = False
        Me.GridWork1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridWork1.Location = New System.Drawing.Point(91, 352)
        Me.GridWork1.Name = "GridWork1"
        Me.GridWork1.ReadOnly = True
        Me.GridWork1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridWork1.Size = New System.Drawing.Size(68, 56)
        Me.GridWork1.TabIndex = 109
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PesquisaToolStripMenuItem, Me.ToolStripTextBox1, Me.ToolStripMenuItem1, Me.ToolStripComboBoxAno1, Me.ToolStripComboBoxAno2})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 482)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(788, 27)
        Me.MenuStrip1.TabIndex = 112
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'PesquisaToolStripMenuItem
        '
        Me.PesquisaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CódigoClienteToolStripMenuItem, Me.NomeClienteToolStripMenuItem, Me.DocumentoToolStripMenuItem})
        Me.PesquisaToolStripMenuItem.Image = My.Resources.Resources.find1
        Me.PesquisaToolStripMenuItem.Name = "PesquisaToolStripMenuItem"
        Me.PesquisaToolStripMenuItem.Size = New System.Drawing.Size(81, 23)
        Me.PesquisaToolStripMenuItem.Text = "&Pesquisa"
        '
        'CódigoClienteToolStripMenuItem
        '
        Me.CódigoClienteToolStripMenuItem.Name = "CódigoClienteToolStripMenuItem"
        Me.CódigoClienteToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.CódigoClienteToolStripMenuItem.Text = "Código Cliente"
        '
        'NomeClienteToolStripMenuItem
        '
        Me.NomeClienteToolStripMenuItem.Name = "NomeClienteToolStripMenuItem"
        Me.NomeClienteToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.NomeClienteToolStripMenuItem.Text = "Nome Cliente"
        '
        'DocumentoToolStripMenuItem
        '
        Me.DocumentoToolStripMenuItem.Checked = True
        Me.DocumentoToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DocumentoToolStripMenuItem.Name = "DocumentoToolStripMenuItem"
        Me.DocumentoToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.DocumentoToolStripMenuItem.Text = "Documento"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TreeListView)
        Me.Panel1.Controls.Add(Me.GridWork3)
        Me.Panel1.Controls.Add(Me.GridWork2)
        Me.Panel1.Controls.Add(Me.GridLinhas)
        Me.Panel1.Controls.Add(Me.GridWork1)
        Me.Panel1.Controls.Add(Me.MenuStrip1)
        Me.Panel1.Controls.Add(Me.GridLinhasExp)
        Me.Panel1.Location = New System.Drawing.Point(12, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(790, 511)
        Me.Panel1.TabIndex = 113
        '
        'TreeListView
        '
        Me.TreeListView.AlwaysShowPlusMinus = True
        '
        'TreeListView.Columns
        '
        Me.TreeListView.Columns.AddRange(New WinControls.ListView.ContainerColumnHeader() {Me.ContainerColumnHeader1, Me.ContainerColumnHeader3, Me.ContainerColumnHeader4, Me.ContainerColumnHeader5, Me.ContainerColumnHeader6, Me.ContainerColumnHeader7, Me.ContainerColumnHeader2})
        Me.TreeListView.DefaultImageIndex = -1
        Me.TreeListView.DefaultSelectedImageIndex = -1
        Me.TreeListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeListView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TreeListView.Location = New System.Drawing.Point(0, 0)
        Me.TreeListView.MultiSelect = True
        Me.TreeListView.Name = "TreeListView"
        Me.TreeListView.RowSelectColor = System.Drawing.Color.LimeGreen
        Me.TreeListView.Size = New System.Drawing.Size(788, 482)
        Me.TreeListView.TabIndex = 104
        Me.TreeListView.TrackHistory = True
        '
        'ContainerColumnHeader1
        '
        Me.ContainerColumnHeader1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ContainerColumnHeader1.Text = "Documento"
        Me.ContainerColumnHeader1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ContainerColumnHeader1.Width = 110
        '
        'ContainerColumnHeader3
        '
        Me.ContainerColumnHeader3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ContainerColumnHeader3.Text = "Cliente"
        Me.ContainerColumnHeader3.Width = 300
        '
        'ContainerColumnHeader4
        '
        Me.ContainerColumnHeader4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ContainerColumnHeader4.Text = "Emissão"
        Me.ContainerColumnHeader4.Width = 100
        '
        'ContainerColumnHeader5
        '
        Me.ContainerColumnHeader5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ContainerColumnHeader5.Text = "Quant."
        Me.ContainerColumnHeader5.Width = 80
        '
        'ContainerColumnHeader6
        '
        Me.ContainerColumnHeader6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ContainerColumnHeader6.Text = "Largura"
        Me.ContainerColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ContainerColumnHeader6.Width = 80
        '
        'ContainerColumnHeader7
        '
        Me.ContainerColumnHeader7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ContainerColumnHeader7.Text = "Altura"
        Me.ContainerColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ContainerColumnHeader7.Width = 80
        '
        'ContainerColumnHeader2
        '
        Me.ContainerColumnHeader2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ContainerColumnHeader2.Text = "ID"
        Me.ContainerColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ContainerColumnHeader2.Width = 30
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnRefresh.Location = New System.Drawing.Point(104, 525)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.Size = New System.Drawing.Size(66, 25)
        Me.BtnRefresh.TabIndex = 118
        Me.BtnRefresh.Text = "Atualizar"
        Me.BtnRefresh.UseVisualStyleBackColor = True
        '
        'CtxDQuantity
        '
        Me.CtxDQuantity.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsmiLine, Me.TstxtDQuantity})
        Me.CtxDQuantity.Name = "CtxDQuantity"
        Me.CtxDQuantity.Size = New System.Drawing.Size(165, 51)
        '
        'TsmiLine
        '
        Me.TsmiLine.Name = "TsmiLine"
        Me.TsmiLine.Size = New System.Drawing.Size(164, 22)
        Me.TsmiLine.Text = "Document .: Line"
        '
        'TstxtDQuantity
        '
        Me.TstxtDQuantity.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TstxtDQuantity.Name = "TstxtDQuantity"
        Me.TstxtDQuantity.Size = New System.Drawing.Size(100, 23)
        Me.TstxtDQuantity.Text = "0"
        '
        'Tree_Export_Doc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(814, 581)
        Me.Controls.Add(Me.BtnClearFilter)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BtnRefresh)
        Me.Name = "Tree_Export_Doc"
        Me.Text = "Tree_Export_Doc"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.GridLinhasExp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridWork3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridWork2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridLinhas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridWork1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.CtxDQuantity.ResumeLayout(False)
        Me.CtxDQuantity.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses in the other part of this class bind to these controls;
    ''' assigning a new instance moves the handlers to it.
    ''' </summary>
    Friend WithEvents BtnClearFilter As System.Windows.Forms.Button
    ''' <summary>
    ''' BtnCancel and btnOK are anchored bottom-right, so they follow the lower right corner on
    ''' resize, while BtnClearFilter and BtnRefresh are anchored bottom-left.
    ''' </summary>
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    ''' <summary>
    ''' It uses the Marquee style, so Value has no visible effect, and it starts hidden; setting
    ''' Visible is the only way to show activity.
    ''' </summary>
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' Spring makes the label take whatever width StatusStrip1 has left, which keeps the progress
    ''' bar pinned to the right end.
    ''' </summary>
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents btnOK As System.Windows.Forms.Button
    ''' <summary>
    ''' This is the only design-time column of any grid here, and it belongs to GridLinhasExp.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GridLinhasExp As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Neither year combo box has items at design time.
    ''' </summary>
    Friend WithEvents ToolStripComboBoxAno2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBoxAno1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' Documento is the search option checked at design time.
    ''' </summary>
    Friend WithEvents DocumentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' CheckOnClick is not set and menu items do not uncheck their siblings, so changing the
    ''' checked search option has to be done in code.
    ''' </summary>
    Friend WithEvents NomeClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CódigoClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PesquisaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These grids are added to Panel1 after the TreeListView, which fills the panel and sits above
    ''' them in z-order, so they are covered.
    ''' </summary>
    Friend WithEvents GridWork3 As System.Windows.Forms.DataGridView
    Friend WithEvents GridWork2 As System.Windows.Forms.DataGridView
    Friend WithEvents GridLinhas As System.Windows.Forms.DataGridView
    Friend WithEvents GridWork1 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' AllowMerge False keeps this strip's items out of any parent menu merge.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TreeListView As WinControls.ListView.TreeListView
    ''' <summary>
    ''' Display order follows the AddRange array, not the field numbers: Documento, Cliente,
    ''' Emissão, Quant., Largura, Altura, then ContainerColumnHeader2 (ID) last.
    ''' </summary>
    Friend WithEvents ContainerColumnHeader1 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ContainerColumnHeader3 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ContainerColumnHeader4 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ContainerColumnHeader5 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ContainerColumnHeader6 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ContainerColumnHeader7 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents ContainerColumnHeader2 As WinControls.ListView.ContainerColumnHeader
    Friend WithEvents BtnRefresh As System.Windows.Forms.Button
    Friend WithEvents CtxDQuantity As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TsmiLine As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Its Text starts as the string "0" and must be parsed before it can be used as a number.
    ''' </summary>
    Friend WithEvents TstxtDQuantity As System.Windows.Forms.ToolStripTextBox
End Class
