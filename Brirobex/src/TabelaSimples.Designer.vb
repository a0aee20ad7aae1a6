<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabelaSimples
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
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.TabelaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabelaBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.TabelaBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.TabelaDataGridView = New System.Windows.Forms.DataGridView()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabelaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabelaBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabelaDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabelaBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        '
        'TabelaBindingNavigator
        '
        Me.TabelaBindingNavigator.AddNewItem = Nothing
        Me.TabelaBindingNavigator.BindingSource = Me.TabelaBindingSource
        Me.TabelaBindingNavigator.CountItem = Nothing
        Me.TabelaBindingNavigator.DeleteItem = Nothing
        Me.TabelaBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TabelaBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.TabelaBindingNavigatorSaveItem, Me.ToolStripSeparator1, Me.ToolStripButton1, Me.ToolStripButton2})
        Me.TabelaBindingNavigator.MoveFirstItem = Nothing
        Me.TabelaBindingNavigator.MoveLastItem = Nothing
        Me.TabelaBindingNavigator.MoveNextItem = Nothing
        Me.TabelaBindingNavigator.MovePreviousItem = Nothing
        Me.TabelaBindingNavigator.PositionItem = Nothing
        Me.TabelaBindingNavigator.Name = "TabelaBindingNavigator"
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        Me.BindingNavigatorAddNewItem.Text = "Novo (F2)"
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        Me.BindingNavigatorDeleteItem.Text = "Apagar"
        '
        'TabelaBindingNavigatorSaveItem
        '
        Me.TabelaBindingNavigatorSaveItem.Enabled = False
        Me.TabelaBindingNavigatorSaveItem.Name = "TabelaBindingNavigatorSaveItem"
        Me.TabelaBindingNavigatorSaveItem.Text = "Gravar"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "Actualizar"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Enabled = False
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Cancelar"
        '
        'TabelaDataGridView
        '
        Me.TabelaDataGridView.AllowUserToAddRows = False
        Me.TabelaDataGridView.AllowUserToDeleteRows = False
        Me.TabelaDataGridView.AutoGenerateColumns = False
        Me.TabelaDataGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.TabelaDataGridView.DataSource = Me.TabelaBindingSource
        Me.TabelaDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabelaDataGridView.MultiSelect = False
        Me.TabelaDataGridView.Name = "TabelaDataGridView"
        Me.TabelaDataGridView.RowHeadersWidth = 24
        '
        'TabelaSimples
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.TabelaDataGridView)
        Me.Controls.Add(Me.TabelaBindingNavigator)
        Me.KeyPreview = True
        Me.Name = "TabelaSimples"
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabelaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabelaBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabelaDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabelaBindingNavigator.ResumeLayout(False)
        Me.TabelaBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents BrirobexDataSet As Brirobex.BrirobexDataset
    Protected WithEvents TabelaBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TabelaBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabelaBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabelaDataGridView As System.Windows.Forms.DataGridView
End Class
