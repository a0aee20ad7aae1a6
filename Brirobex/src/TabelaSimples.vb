Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' Maintenance screen of a small table of the typed DataSet (the code and description tables of
''' Principal's backstage): the rows in an editable grid, with Novo (F2), Apagar, Gravar,
''' Actualizar and Cancelar on the navigator. Each table's screen is a subclass that names its
''' table and columns and fills and updates it through its TableAdapter. As in Zonas or Paises,
''' level 3 (first character of Principal.User_Level) only reads.
''' </summary>
Public Class TabelaSimples

    ''' <summary>The table of BrirobexDataSet shown in the grid (set by Configura).</summary>
    Protected Tabela As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>Fills Tabela through the subclass's TableAdapter.</summary>
    Protected Overridable Sub Carrega()
    End Sub

    ''' <summary>Sends the added, changed and removed rows of Tabela to the database.</summary>
    Protected Overridable Sub Grava()
    End Sub

    ''' <summary>
    ''' Sets the caption, the table and its grid columns. Each column is "Name:Header"; Boolean
    ''' columns are check boxes, an identity key (numbered by the database) is read-only and the
    ''' last column fills the remaining width.
    ''' </summary>
    Protected Sub Configura(ByVal titulo As String, ByVal tabela As DataTable, ByVal ParamArray colunas() As String)
        Me.Text = titulo
        Me.Tabela = tabela
        TabelaBindingSource.DataSource = BrirobexDataSet
        TabelaBindingSource.DataMember = tabela.TableName
        For Each coluna As String In colunas
            Dim partes() As String = coluna.Split(":"c)
            Dim dc As DataColumn = tabela.Columns(partes(0))
            Dim col As DataGridViewColumn
            If dc.DataType Is GetType(Boolean) Then
                col = New DataGridViewCheckBoxColumn()
            Else
                col = New DataGridViewTextBoxColumn()
            End If
            col.DataPropertyName = dc.ColumnName
            col.Name = dc.ColumnName
            col.HeaderText = partes(1)
            col.ReadOnly = dc.AutoIncrement
            If dc.DataType Is GetType(Decimal) Then col.DefaultCellStyle.Format = "N2"
            TabelaDataGridView.Columns.Add(col)
        Next
        TabelaDataGridView.Columns(TabelaDataGridView.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    Private ReadOnly Property SoLeitura() As Boolean
        Get
            Return Principal.User_Level.Text.Substring(0, 1) = "3"
        End Get
    End Property

    Private Sub TabelaSimples_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        Actualiza()
        TabelaDataGridView.ReadOnly = SoLeitura
        BindingNavigatorAddNewItem.Enabled = Not SoLeitura
        BindingNavigatorDeleteItem.Enabled = Not SoLeitura
        TabelaDataGridView.Focus()
    End Sub

    Private Sub TabelaSimples_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    Private Sub Actualiza()
        Try
            Carrega()
        Catch ex As Exception
            MessageBox.Show("Erro ao ler " & Me.Text.ToLower & "!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        EmEdicao(False)
    End Sub

    ''' <summary>Edit mode enables Gravar and Cancelar; Actualizar waits until they are used.</summary>
    Private Sub EmEdicao(ByVal editar As Boolean)
        TabelaBindingNavigatorSaveItem.Enabled = editar AndAlso Not SoLeitura
        ToolStripButton2.Enabled = editar
        ToolStripButton1.Enabled = Not editar
    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        TabelaBindingSource.AddNew()
        ' The grid may move to its first row when the list grows; the new row stays the current one.
        TabelaBindingSource.Position = TabelaBindingSource.Count - 1
        Dim linha As DataRowView = CType(TabelaBindingSource.Current, DataRowView)
        ' A new row starts with its check boxes off instead of NULL.
        For Each dc As DataColumn In Tabela.Columns
            If dc.DataType Is GetType(Boolean) Then linha(dc.ColumnName) = False
        Next
        EmEdicao(True)
        TabelaDataGridView.Focus()
    End Sub

    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        ' The row leaves the grid now and the database on Gravar.
        If TabelaBindingSource.Current Is Nothing Then Exit Sub
        TabelaBindingSource.RemoveCurrent()
        EmEdicao(True)
    End Sub

    Private Sub TabelaDataGridView_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles TabelaDataGridView.CellValueChanged
        If e.RowIndex >= 0 Then EmEdicao(True)
    End Sub

    Private Sub TabelaBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabelaBindingNavigatorSaveItem.Click
        Try
            Me.Validate()
            TabelaDataGridView.EndEdit()
            TabelaBindingSource.EndEdit()
            Grava()
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO AO GRAVAR - " & ex.Message)
            MessageBox.Show("Erro ao gravar!" & vbCrLf & "Verifique se o código está preenchido e não se repete.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        EmEdicao(False)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Actualiza()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        TabelaBindingSource.CancelEdit()
        Tabela.RejectChanges()
        EmEdicao(False)
    End Sub

    Private Sub TabelaSimples_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 AndAlso BindingNavigatorAddNewItem.Enabled Then BindingNavigatorAddNewItem.PerformClick()
    End Sub

    Private Sub TabelaDataGridView_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles TabelaDataGridView.DataError
        e.ThrowException = False
        MessageBox.Show("Valor inválido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

End Class
