Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' The other contacts and addresses of an entity (CONTACTOS; codEntidade is "C" + the customer's
''' code). "Alone" maintains them; "Pick" also shows Escolher, which closes with OK on the current
''' contact so that the caller reads NomeTextBox, MoradaTextBox, CidadeTextBox, Cod_PostalTextBox and
''' PaisTextBox. Level 3 only reads.
''' </summary>
Public Class Contactos

    Private ReadOnly Entidade As String
    Private ReadOnly Dados As New DataTable("CONTACTOS")
    Private ReadOnly Adaptador As New SqlDataAdapter()
    ''' <summary>
    ''' Colunas drives the DataTable columns, the select, insert and update SQL, their parameters,
    ''' which grid columns show and which text boxes lock, so each name needs a matching database
    ''' column and a TextBox called name &amp; "TextBox" inside TableLayoutPanel1.
    ''' </summary>
    Private Shared ReadOnly Colunas() As String = {"Nome", "Morada", "Cod_Postal", "Cidade", "Pais", "Telefone", "Email"}

    Public Sub New(ByVal codEntidade As String, ByVal mode As String)
        InitializeComponent()
        Entidade = codEntidade
        BtnEscolher.Visible = (mode = "Pick")
        Dados.Columns.Add("ID", GetType(Integer))
        ' The default puts the entity code into each row made by AddNew, and the insert's
        ' @Entidade parameter reads it from there.
        Dados.Columns.Add("Entidade", GetType(String)).DefaultValue = codEntidade
        For Each c As String In Colunas
            Dados.Columns.Add(c, GetType(String))
        Next
        ContactosBindingSource.DataSource = Dados
        ' One connection serves all four commands and is not opened here; Fill and Update open and
        ' close it around each call.
        Dim cn As New SqlConnection(My.Settings.BrirobexConnectionString)
        Adaptador.SelectCommand = New SqlCommand("SELECT ID, Entidade, " & String.Join(", ", Colunas) & " FROM CONTACTOS WHERE Entidade = @Entidade ORDER BY Nome", cn)
        Adaptador.SelectCommand.Parameters.AddWithValue("@Entidade", codEntidade)
        ' The trailing SELECT returns the new identity, and FirstReturnedRecord writes it into the
        ' row's ID, so a later update or delete of that row in the same session finds the record.
        Adaptador.InsertCommand = New SqlCommand("INSERT INTO CONTACTOS (Entidade, " & String.Join(", ", Colunas) & ") VALUES (@Entidade, @" & String.Join(", @", Colunas) & "); SELECT CAST(SCOPE_IDENTITY() AS INT) AS ID", cn)
        Adaptador.InsertCommand.UpdatedRowSource = UpdateRowSource.FirstReturnedRecord
        ' Builds SET Nome = @Nome, Morada = @Morada and so on through Email; Entidade is never
        ' changed by an update.
        Adaptador.UpdateCommand = New SqlCommand("UPDATE CONTACTOS SET " & String.Join(", ", Colunas.Select(Function(c) c & " = @" & c)) & " WHERE ID = @ID", cn)
        Adaptador.DeleteCommand = New SqlCommand("DELETE FROM CONTACTOS WHERE ID = @ID", cn)
        Adaptador.InsertCommand.Parameters.Add("@Entidade", SqlDbType.NVarChar, 20, "Entidade")
        For Each cmd As SqlCommand In New SqlCommand() {Adaptador.InsertCommand, Adaptador.UpdateCommand}
            For Each c As String In Colunas
                cmd.Parameters.Add("@" & c, SqlDbType.NVarChar, 150, c)
            Next
        Next
        ' The original ID is used so the WHERE matches the record as it was read or inserted.
        Adaptador.UpdateCommand.Parameters.Add("@ID", SqlDbType.Int, 0, "ID").SourceVersion = DataRowVersion.Original
        Adaptador.DeleteCommand.Parameters.Add("@ID", SqlDbType.Int, 0, "ID").SourceVersion = DataRowVersion.Original
    End Sub

    Private ReadOnly Property SoLeitura() As Boolean
        Get
            ' Only the first character is compared, so a level text such as "3" or "31" makes the
            ' form read-only.
            Return Principal.User_Level.Text.Substring(0, 1) = "3"
        End Get
    End Property

    Private Sub Contactos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Contactos " & Entidade
        Try
            ' After a failed read the form still opens with an empty table.
            Adaptador.Fill(Dados)
        Catch ex As Exception
            MessageBox.Show("Erro ao ler os contactos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        For Each col As DataGridViewColumn In ContactosDataGridView.Columns
            ' Shows the Colunas columns except Email; ID and Entidade stay hidden.
            col.Visible = Colunas.Contains(col.DataPropertyName) AndAlso col.DataPropertyName <> "Email"
        Next
        BindingNavigatorAddNewItem.Enabled = Not SoLeitura
        BindingNavigatorDeleteItem.Enabled = Not SoLeitura
        ContactosBindingNavigatorSaveItem.Enabled = Not SoLeitura
        For Each c As String In Colunas
            CType(TableLayoutPanel1.Controls(c & "TextBox"), TextBox).ReadOnly = SoLeitura
        Next
    End Sub

    Private Sub Contactos_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ContactosBindingSource.AddNew()
        ContactosBindingSource.Position = ContactosBindingSource.Count - 1
        NomeTextBox.Focus()
    End Sub

    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        If ContactosBindingSource.Current Is Nothing Then Exit Sub
        If MessageBox.Show("Deseja apagar o contacto?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' RemoveCurrent marks the row Deleted, and Grava then sends it together with any other
            ' pending inserts and edits, which skip the name check that the save button does.
            ContactosBindingSource.RemoveCurrent()
            Grava()
        End If
    End Sub

    Private Sub ContactosBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContactosBindingNavigatorSaveItem.Click
        ' Validate and EndEdit push a pending text box edit into the row, so the name check below
        ' sees it.
        Me.Validate()
        ContactosBindingSource.EndEdit()
        For Each r As DataRow In Dados.Rows
            ' Deleted rows are skipped because their fields cannot be read. A DBNull name gives an
            ' empty string here and is also refused.
            If r.RowState <> DataRowState.Deleted AndAlso r("Nome").ToString.Trim.Length = 0 Then
                MessageBox.Show("O nome do contacto é obrigatório!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next
        Grava()
    End Sub

    Private Function Grava() As Boolean
        Try
            ' Update sends the inserts, updates and deletes of every changed row in Dados through
            ' the commands built in the constructor.
            Adaptador.Update(Dados)
        Catch ex As Exception
            ' The log line carries the user, date, time, form title and the exception message.
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO AO GRAVAR - " & ex.Message)
            MessageBox.Show("Erro ao gravar o contacto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
        Return True
    End Function

    Private Sub BtnEscolher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEscolher.Click
        If ContactosBindingSource.Current Is Nothing Then
            MessageBox.Show("Seleccione um contacto!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The current row's edits are committed to the table but not saved to the database; the
        ' caller reads the text boxes after OK.
        Me.Validate()
        ContactosBindingSource.EndEdit()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ContactosDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles ContactosDataGridView.CellDoubleClick
        ' RowIndex is -1 on the header row, so only a data row picks, and only in Pick mode.
        If e.RowIndex >= 0 AndAlso BtnEscolher.Visible Then BtnEscolher.PerformClick()
    End Sub

End Class
