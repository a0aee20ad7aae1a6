<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Contactos
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ContactosBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ContactosBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.ContactosBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnEscolher = New System.Windows.Forms.ToolStripButton()
        Me.ContactosDataGridView = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.NomeLabel = New System.Windows.Forms.Label()
        Me.NomeTextBox = New System.Windows.Forms.TextBox()
        Me.MoradaLabel = New System.Windows.Forms.Label()
        Me.MoradaTextBox = New System.Windows.Forms.TextBox()
        Me.Cod_PostalLabel = New System.Windows.Forms.Label()
        Me.Cod_PostalTextBox = New System.Windows.Forms.TextBox()
        Me.CidadeLabel = New System.Windows.Forms.Label()
        Me.CidadeTextBox = New System.Windows.Forms.TextBox()
        Me.PaisLabel = New System.Windows.Forms.Label()
        Me.PaisTextBox = New System.Windows.Forms.TextBox()
        Me.TelefoneLabel = New System.Windows.Forms.Label()
        Me.TelefoneTextBox = New System.Windows.Forms.TextBox()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        CType(Me.ContactosBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContactosBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContactosDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContactosBindingNavigator.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContactosBindingNavigator
        '
        Me.ContactosBindingNavigator.AddNewItem = Nothing
        Me.ContactosBindingNavigator.BindingSource = Me.ContactosBindingSource
        Me.ContactosBindingNavigator.CountItem = Nothing
        Me.ContactosBindingNavigator.DeleteItem = Nothing
        Me.ContactosBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ContactosBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.ContactosBindingNavigatorSaveItem, Me.ToolStripSeparator1, Me.BtnEscolher})
        Me.ContactosBindingNavigator.MoveFirstItem = Nothing
        Me.ContactosBindingNavigator.MoveLastItem = Nothing
        Me.ContactosBindingNavigator.MoveNextItem = Nothing
        Me.ContactosBindingNavigator.MovePreviousItem = Nothing
        Me.ContactosBindingNavigator.PositionItem = Nothing
        Me.ContactosBindingNavigator.Name = "ContactosBindingNavigator"
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        Me.BindingNavigatorAddNewItem.Text = "Novo"
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        Me.BindingNavigatorDeleteItem.Text = "Apagar"
        Me.ContactosBindingNavigatorSaveItem.Name = "ContactosBindingNavigatorSaveItem"
        Me.ContactosBindingNavigatorSaveItem.Text = "Gravar"
        Me.BtnEscolher.Name = "BtnEscolher"
        Me.BtnEscolher.Text = "Escolher"
        Me.BtnEscolher.Visible = False
        '
        'ContactosDataGridView
        '
        Me.ContactosDataGridView.AllowUserToAddRows = False
        Me.ContactosDataGridView.AllowUserToDeleteRows = False
        Me.ContactosDataGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ContactosDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.ContactosDataGridView.DataSource = Me.ContactosBindingSource
        Me.ContactosDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContactosDataGridView.MultiSelect = False
        Me.ContactosDataGridView.Name = "ContactosDataGridView"
        Me.ContactosDataGridView.ReadOnly = True
        Me.ContactosDataGridView.RowHeadersVisible = False
        Me.ContactosDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.RowCount = 4
        '
        'NomeTextBox
        '
        Me.NomeLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NomeLabel.AutoSize = True
        Me.NomeLabel.Name = "NomeLabel"
        Me.NomeLabel.Text = "Nome :"
        Me.NomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ContactosBindingSource, "Nome", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NomeTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NomeTextBox.Name = "NomeTextBox"
        Me.TableLayoutPanel1.Controls.Add(Me.NomeLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NomeTextBox, 1, 0)
        '
        'MoradaTextBox
        '
        Me.MoradaLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MoradaLabel.AutoSize = True
        Me.MoradaLabel.Name = "MoradaLabel"
        Me.MoradaLabel.Text = "Morada :"
        Me.MoradaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ContactosBindingSource, "Morada", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.MoradaTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MoradaTextBox.Name = "MoradaTextBox"
        Me.TableLayoutPanel1.Controls.Add(Me.MoradaLabel, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.MoradaTextBox, 3, 0)
        '
        'Cod_PostalTextBox
        '
        Me.Cod_PostalLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Cod_PostalLabel.AutoSize = True
        Me.Cod_PostalLabel.Name = "Cod_PostalLabel"
        Me.Cod_PostalLabel.Text = "Código Postal :"
        Me.Cod_PostalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ContactosBindingSource, "Cod_Postal", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Cod_PostalTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cod_PostalTextBox.Name = "Cod_PostalTextBox"
        Me.TableLayoutPanel1.Controls.Add(Me.Cod_PostalLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Cod_PostalTextBox, 1, 1)
        '
        'CidadeTextBox
        '
        Me.CidadeLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CidadeLabel.AutoSize = True
        Me.CidadeLabel.Name = "CidadeLabel"
        Me.CidadeLabel.Text = "Cidade :"
        Me.CidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ContactosBindingSource, "Cidade", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CidadeTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CidadeTextBox.Name = "CidadeTextBox"
        Me.TableLayoutPanel1.Controls.Add(Me.CidadeLabel, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CidadeTextBox, 3, 1)
        '
        'PaisTextBox
        '
        Me.PaisLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PaisLabel.AutoSize = True
        Me.PaisLabel.Name = "PaisLabel"
        Me.PaisLabel.Text = "País :"
        Me.PaisTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ContactosBindingSource, "Pais", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.PaisTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PaisTextBox.Name = "PaisTextBox"
        Me.TableLayoutPanel1.Controls.Add(Me.PaisLabel, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PaisTextBox, 1, 2)
        '
        'TelefoneTextBox
        '
        Me.TelefoneLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TelefoneLabel.AutoSize = True
        Me.TelefoneLabel.Name = "TelefoneLabel"
        Me.TelefoneLabel.Text = "Telefone :"
        Me.TelefoneTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ContactosBindingSource, "Telefone", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TelefoneTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TelefoneTextBox.Name = "TelefoneTextBox"
        Me.TableLayoutPanel1.Controls.Add(Me.TelefoneLabel, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TelefoneTextBox, 3, 2)
        '
        'EmailTextBox
        '
        Me.EmailLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.EmailLabel.AutoSize = True
        Me.EmailLabel.Name = "EmailLabel"
        Me.EmailLabel.Text = "Email :"
        Me.EmailTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ContactosBindingSource, "Email", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.EmailTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmailTextBox.Name = "EmailTextBox"
        Me.TableLayoutPanel1.Controls.Add(Me.EmailLabel, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.EmailTextBox, 1, 3)
        '
        'Contactos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.ContactosDataGridView)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ContactosBindingNavigator)
        Me.Name = "Contactos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contactos"
        CType(Me.ContactosBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContactosBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContactosDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContactosBindingNavigator.ResumeLayout(False)
        Me.ContactosBindingNavigator.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContactosBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ContactosBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContactosBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnEscolher As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContactosDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NomeLabel As System.Windows.Forms.Label
    Friend WithEvents NomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MoradaLabel As System.Windows.Forms.Label
    Friend WithEvents MoradaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cod_PostalLabel As System.Windows.Forms.Label
    Friend WithEvents Cod_PostalTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CidadeLabel As System.Windows.Forms.Label
    Friend WithEvents CidadeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PaisLabel As System.Windows.Forms.Label
    Friend WithEvents PaisTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TelefoneLabel As System.Windows.Forms.Label
    Friend WithEvents TelefoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailLabel As System.Windows.Forms.Label
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
End Class
