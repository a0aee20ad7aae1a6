' Lists tickets in a grid, shows the selected ticket's details, and lets the user create requests;
' when the logged-in label reads "Administrador", it also allows responding to and archiving
' tickets. The sequence is fixed: Load builds the model context, Shown opens it, LoadInitialData
' fills the two lookup combos, and LoadData binds the grid. The grid's RowEnter event drives
' FormList, which fills the detail panel and chooses which buttons to show. Two mode flags stop
' FormList from overwriting the panel while a request or response is being typed. FormSave and
' FormCancel clear those flags and call LoadData again, which returns the form to list state.
Option Explicit On
Public Class FrmTicket

#Region "Variable Declarations"

    ''' <summary>
    ''' Shared by every query and by each Model.TicketTable built in this form; it is only
    ''' constructed in Load and is opened in Shown.
    ''' </summary>
    Private _modelContext As Model.ModelContext = Nothing

    ''' <summary>
    ''' True from FormCreate until a successful FormSave or a FormCancel. While this flag or the
    ''' response flag is set, FormList does nothing, so grid events cannot clear the entry panel.
    ''' FormSave also reads this flag to choose the insert path.
    ''' </summary>
    Private _isInCreateMode As Boolean = False
    ''' <summary>
    ''' Set by FormResponse only after the ticket has been re-read and found unarchived. FormSave
    ''' reads it to require a non-open state and a response text, and to update only the response
    ''' columns.
    ''' </summary>
    Private _isInResponseMode As Boolean = False

#End Region

    ''' <summary>
    ''' Only constructs the context here; opening it and loading data wait for Shown, where a
    ''' failure closes the form.
    ''' </summary>
    Private Sub FrmTicket_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Instantiate ModelContext
        _modelContext = New Model.ModelContext(My.Settings.BrirobexConnectionString)

        ' Initialise Variables
        _isInCreateMode = False
        _isInResponseMode = False

        ' Confirm that DgvHeader will not AutoGenerate columns from DataSource 
        DgvHeader.AutoGenerateColumns = False
        ' Confirm that DgvHeader will be Painted Smoothly
        DgvHeader.EnableHeadersVisualStyles = False

    End Sub

    ''' <summary>
    ''' Each step runs only if the one before it succeeded, and any failure warns and closes the
    ''' form. LoadInitialData must come before LoadData because binding the grid leads FormList to
    ''' set SelectedValue on CmbSubject and CmbState. Those combos need their lists and ValueMember
    ''' by then.
    ''' </summary>
    Private Sub FrmTicket_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        If Not _modelContext.Open Then
            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Exit Sub
        End If

        If Not LoadInitialData() Then
            BrirobexComponents.MessageBox.Show("Erro ao carregar dados estáticos da base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Exit Sub
        End If

        If Not LoadData() Then
            BrirobexComponents.MessageBox.Show("Erro ao carregar dados da base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Both lookup lists start with a NULL row, so FormList and FormCreate can select a blank item
    ''' by setting SelectedValue to DBNull.Value. The state codes and labels here must stay in step
    ''' with the CASE expression in LoadData.
    ''' </summary>
    Private Function LoadInitialData() As Boolean

        Dim Success As Boolean
        Dim DataTable As DataTable

        Dim Sql As String = String.Empty

        Sql += "SELECT NULL AS ID, NULL AS Description" & vbCrLf
        Sql += "UNION" & vbCrLf
        Sql += "SELECT -10 AS ID, 'Fechado Ignorado' AS Description" & vbCrLf
        Sql += "UNION" & vbCrLf
        Sql += "SELECT -1 AS ID, 'Fechado NÃO Resolvido' AS Description" & vbCrLf
        Sql += "UNION" & vbCrLf
        Sql += "SELECT 0 AS ID, 'Aberto' AS Description" & vbCrLf
        Sql += "UNION" & vbCrLf
        Sql += "SELECT 1 AS ID, 'Fechado Resolvido' AS Description" & vbCrLf

        ' Success is read after the call as the outcome flag, and LastException is logged when it
        ' is False.
        DataTable = _modelContext.ExecuteReader(Sql, Nothing, Success)

        If Not Success Then
            _modelContext.LogException(_modelContext.LastException)
            Return False
        End If

        ' The members are set before DataSource, so the binding uses the ID and Description
        ' columns from the start.
        CmbState.ValueMember = "ID"
        CmbState.DisplayMember = "Description"
        CmbState.DataSource = DataTable

        Sql = String.Empty

        ' The ORDER BY applies to the whole UNION result, and SQL Server sorts NULL lowest, so the
        ' blank row comes first and the subjects follow by Code.
        Sql += "SELECT NULL AS ID, NULL AS Code, NULL AS Description UNION SELECT ID, Code, Description FROM TicketSubject ORDER BY Code" & vbCrLf

        DataTable = _modelContext.ExecuteReader(Sql, Nothing, Success)

        If Not Success Then
            _modelContext.LogException(_modelContext.LastException)
            Return False
        End If

        CmbSubject.ValueMember = "ID"
        CmbSubject.DisplayMember = "Description"
        CmbSubject.DataSource = DataTable

        Return True

    End Function

    ''' <summary>
    ''' Builds the list query with up to three optional conditions. Each condition that adds a
    ''' placeholder to the SQL has a matching parameter added later under the same test, so the two
    ''' blocks must stay aligned. At most the 1000 highest IDs are returned, newest first.
    ''' </summary>
    Private Function LoadData() As Boolean

        Dim Success As Boolean
        Dim Table As DataTable

        Dim Sql As String = String.Empty

        Dim SqlParameterValues As Dictionary(Of SqlClient.SqlParameter, Object) = _
            New Dictionary(Of SqlClient.SqlParameter, Object)

        Sql += "SELECT TOP 1000" & vbCrLf
        Sql += "    t.ID" & vbCrLf
        Sql += "    , t.SubjectID" & vbCrLf
        Sql += "    , t.DocCode" & vbCrLf
        Sql += "    , t.ProductCode" & vbCrLf
        Sql += "    , t.RequestText" & vbCrLf
        Sql += "    , t.RequestBy" & vbCrLf
        Sql += "    , t.RequestAt" & vbCrLf
        Sql += "    , t.State" & vbCrLf
        Sql += "    , t.ResponseText" & vbCrLf
        Sql += "    , t.ResponseBy" & vbCrLf
        Sql += "    , t.ResponseAt" & vbCrLf
        Sql += "    , t.IsArchived" & vbCrLf
        Sql += "    , t.IsActive" & vbCrLf
        Sql += "    , t.IsDeleted" & vbCrLf
        Sql += "    , t.CreatedAt" & vbCrLf
        Sql += "    , t.CreatedBy" & vbCrLf
        Sql += "    , t.UpdatedAt" & vbCrLf
        Sql += "    , t.UpdatedBy" & vbCrLf
        Sql += "    , t.DeletedAt" & vbCrLf
        Sql += "    , t.DeletedBy" & vbCrLf
        ' Repeats the labels from LoadInitialData's state list; a State outside -10, -1, 0 and 1
        ' gives a NULL StateDescription.
        Sql += "    , CASE t.State" & vbCrLf
        Sql += "        WHEN -10 THEN 'Fechado Ignorado'" & vbCrLf
        Sql += "        WHEN -1 THEN 'Fechado NÃO Resolvido'" & vbCrLf
        Sql += "        WHEN 0 THEN 'Aberto'" & vbCrLf
        Sql += "        WHEN 1 THEN 'Fechado Resolvido'" & vbCrLf
        Sql += "    END AS StateDescription" & vbCrLf
        Sql += "    , ts.ID AS TicketSubjectID" & vbCrLf
        Sql += "    , ts.Code AS TicketSubjectCode" & vbCrLf
        Sql += "    , ts.Description AS TicketSubjectDescription" & vbCrLf
        Sql += "FROM Ticket t" & vbCrLf
        ' The LEFT join keeps tickets whose SubjectID has no matching subject; their subject
        ' columns come back NULL.
        Sql += "LEFT OUTER JOIN TicketSubject ts ON t.SubjectID = ts.ID" & vbCrLf
        Sql += "WHERE" & vbCrLf
        Sql += "    t.IsActive = 1" & vbCrLf
        Sql += "    AND t.IsDeleted = 0 " & vbCrLf

        ' Unless the label reads exactly "Administrador", the list is limited to tickets created
        ' by the current user.
        If Not Principal.lblUser.Text = "Administrador" Then
            Sql += "    AND t.CreatedBy = @User" & vbCrLf
        End If

        ' When the box is unchecked, archived tickets are hidden. When it is checked, the
        ' condition is dropped, so archived and unarchived tickets both show.
        If Not ChkFilterArchived.Checked Then
            Sql += "    AND t.IsArchived = @IsArchived" & vbCrLf
        End If

        ' One @FilterText placeholder appears twice in the SQL but is added only once as a
        ' parameter.
        If TxtFilterText.Text.Trim.Length > 0 Then
            Sql += "    AND (t.RequestText LIKE @FilterText OR t.ResponseText LIKE @FilterText)" & vbCrLf
        End If

        Sql += "ORDER BY" & vbCrLf
        Sql += "    t.ID DESC" & vbCrLf

        ' These parameter additions repeat the three tests used when building the SQL, in the same
        ' order.
        If Not Principal.lblUser.Text = "Administrador" Then
            SqlParameterValues.Add(New SqlClient.SqlParameter("@User", SqlDbType.VarChar), Principal.lblUser.Text.Trim)
        End If

        If Not ChkFilterArchived.Checked Then
            SqlParameterValues.Add(New SqlClient.SqlParameter("@IsArchived", SqlDbType.Bit), 0)
        End If

        If TxtFilterText.Text.Trim.Length > 0 Then
            ' Typing "pump" sends "%pump%", which matches any request or response containing it; %
            ' or _ typed by the user keep their LIKE meaning.
            SqlParameterValues.Add(New SqlClient.SqlParameter("@FilterText", SqlDbType.VarChar), "%" & TxtFilterText.Text.Trim & "%")
        End If

        Table = _modelContext.ExecuteReader(Sql, SqlParameterValues, Success)

        If Not Success Then
            _modelContext.LogException(_modelContext.LastException)
            Return False
        End If

        ' When rows exist, the grid's RowEnter calls FormList for the current row, which fills the
        ' detail panel and the toolbar.
        DgvHeader.DataSource = Table

        ' Caso não hajam tickets: força estado de criação
        If Table.Rows.Count = 0 Then
            ' With no rows, RowEnter never fires and FormList never sets the toolbar. The detail
            ' is cleared here and only Create and Exit are shown.
            FormList(New DataGridViewCellEventArgs(-1, -1))
            ' FormList clears the panel only when neither mode flag is set. FormSave and
            ' FormCancel clear both flags before calling LoadData, so this branch always runs in
            ' list state.
            BtnArchive.Visible = False
            BtnResponse.Visible = False
            BtnSave.Visible = False
            BtnCancel.Visible = False
            BtnCreate.Visible = True
            BtnExit.Visible = True
        End If

        Return True

    End Function

    ''' <summary>
    ''' Every keystroke queries the database again. A failure here only warns and keeps the form
    ''' open, unlike in Shown.
    ''' </summary>
    Private Sub TxtFilterText_TextChanged(sender As Object, e As EventArgs) Handles TxtFilterText.TextChanged

        If Not LoadData() Then
            BrirobexComponents.MessageBox.Show("Erro ao carregar dados da base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub ChkFilterArchived_CheckedChanged(sender As Object, e As EventArgs) Handles ChkFilterArchived.CheckedChanged

        If Not LoadData() Then
            BrirobexComponents.MessageBox.Show("Erro ao carregar dados da base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub BtnRefresh_Click(sender As Object, e As EventArgs) Handles BtnRefresh.Click

        If Not LoadData() Then
            BrirobexComponents.MessageBox.Show("Erro ao carregar dados da base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' This handler is ignored by FormList while a create or response is in progress.
    ''' </summary>
    Private Sub DgvHeader_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DgvHeader.RowEnter

        ' Form de Listagem
        FormList(e)

    End Sub

    ''' <summary>
    ''' Each button handler below only forwards to its Form* routine, which holds all the logic.
    ''' </summary>
    Private Sub BtnCreate_Click(sender As Object, e As EventArgs) Handles BtnCreate.Click

        ' Form de Criação de Pedidos
        FormCreate()

    End Sub

    Private Sub BtnResponse_Click(sender As Object, e As EventArgs) Handles BtnResponse.Click

        ' Form de Resposta
        FormResponse()

    End Sub

    Private Sub BtnArchive_Click(sender As Object, e As EventArgs) Handles BtnArchive.Click

        ' Form de Arquivamento
        FormArchive()

    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click

        ' Form de Gravação
        FormSave()

    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click

        ' Form de Cancelamento
        FormCancel()

    End Sub

    ''' <summary>
    ''' During create or response mode, this button is hidden by FormCreate and FormResponse, so
    ''' leaving those modes requires Save or Cancel.
    ''' </summary>
    Private Sub BtnExit_Click(sender As Object, e As EventArgs) Handles BtnExit.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Clears and hides the detail panel and re-enables the filter and grid. Then, for a real row,
    ''' it copies that row's cells into the panel and decides whether Archive or Response appears.
    ''' The whole body is skipped while either mode flag is set.
    ''' </summary>
    Private Sub FormList(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        If Not (_isInCreateMode Or _isInResponseMode) Then

            ' Limpar
            TxtID.Text = String.Empty
            ' DBNull.Value selects the blank NULL row that LoadInitialData put at the start of
            ' each lookup list.
            CmbSubject.SelectedValue = DBNull.Value
            TxtDocCode.Text = String.Empty
            TxtProductCode.Text = String.Empty
            LblIsArchived.Visible = False
            CmbState.SelectedValue = DBNull.Value
            RtfRequestText.Text = String.Empty
            TxtRequestBy.Text = String.Empty
            ' A DateTimePicker cannot show an empty value, so both dates fall back to the current
            ' time.
            DtpRequestAt.Value = Date.Now
            RtfResponseText.Text = String.Empty
            TxtResponseBy.Text = String.Empty
            DtpResponseAt.Value = Date.Now

            ' Desativar Detalhes
            GrpDetailCommon.Visible = False
            GrpDetailRequest.Visible = False
            GrpDetailResponse.Visible = False
            LblState.Visible = False
            CmbState.Visible = False
            LblIsArchived.Visible = False

            ' Desativar Grupos e Controlos
            GrpFilter.Enabled = True
            GrpHeader.Enabled = True
            GrpDetailCommon.Enabled = False
            GrpDetailRequest.Enabled = False
            GrpDetailResponse.Enabled = False
            CmbState.Enabled = False

            ' Caso a linha do DataGridView seja válida
            If Not (e.RowIndex < 0 And e.ColumnIndex < 0) Then

                ' The outer test uses And, so only the synthetic (-1, -1) from LoadData skips this
                ' block; an event such as (3, 0) enters it. Cells(0) is read by position while the
                ' other cells are read by name, so the ID column must stay first. A row whose
                ' first cell is not numeric gets no details but still gets its buttons set.
                If IsNumeric(DgvHeader.Rows(e.RowIndex).Cells(0).Value) Then

                    TxtID.Text = DgvHeader.Rows(e.RowIndex).Cells("DgcID").Value
                    CmbSubject.SelectedValue = DgvHeader.Rows(e.RowIndex).Cells("DgcSubjectID").Value
                    TxtDocCode.Text = _
                        If(IsDBNull(DgvHeader.Rows(e.RowIndex).Cells("DgcDocCode").Value), _
                        String.Empty, _
                        DgvHeader.Rows(e.RowIndex).Cells("DgcDocCode").Value)
                    TxtProductCode.Text = _
                        If(IsDBNull(DgvHeader.Rows(e.RowIndex).Cells("DgcProductCode").Value), _
                        String.Empty, _
                        DgvHeader.Rows(e.RowIndex).Cells("DgcProductCode").Value)
                    ' This label's visibility also serves as the archived flag that the button
                    ' rules below read.
                    LblIsArchived.Visible = DgvHeader.Rows(e.RowIndex).Cells("DgcIsArchived").Value
                    CmbState.SelectedValue = DgvHeader.Rows(e.RowIndex).Cells("DgcState").Value
                    ' The request fields are assigned without the DBNull fallback used for the
                    ' optional fields around them.
                    RtfRequestText.Text = DgvHeader.Rows(e.RowIndex).Cells("DgcRequestText").Value
                    TxtRequestBy.Text = DgvHeader.Rows(e.RowIndex).Cells("DgcRequestBy").Value
                    DtpRequestAt.Value = DgvHeader.Rows(e.RowIndex).Cells("DgcRequestAt").Value
                    RtfResponseText.Text = _
                        If(IsDBNull(DgvHeader.Rows(e.RowIndex).Cells("DgcResponseText").Value), _
                        String.Empty, _
                        DgvHeader.Rows(e.RowIndex).Cells("DgcResponseText").Value)
                    TxtResponseBy.Text = _
                        If(IsDBNull(DgvHeader.Rows(e.RowIndex).Cells("DgcResponseBy").Value), _
                        String.Empty, _
                        DgvHeader.Rows(e.RowIndex).Cells("DgcResponseBy").Value)
                    ' A ticket with no response shows the current time in the response date.
                    DtpResponseAt.Value = _
                        If(IsDBNull(DgvHeader.Rows(e.RowIndex).Cells("DgcResponseAt").Value), _
                        Date.Now, _
                        DgvHeader.Rows(e.RowIndex).Cells("DgcResponseAt").Value)

                    ' Detalhes Ativados
                    GrpDetailCommon.Visible = True
                    GrpDetailRequest.Visible = True
                    GrpDetailResponse.Visible = True
                    LblState.Visible = True
                    CmbState.Visible = True

                End If

                BtnCreate.Visible = True

                ' Caso o utilizador logado seja administrador e haja uma resposta: permite-se o arquivamento
                BtnArchive.Visible = False
                If Principal.lblUser.Text = "Administrador" And Not LblIsArchived.Visible And TxtResponseBy.Text.Trim.Length > 0 Then
                    BtnArchive.Visible = True
                End If

                ' Caso o utilizador logado seja administrador e não haja uma resposta: permite-se a resposta
                BtnResponse.Visible = False
                ' This rule is the opposite of the Archive rule on ResponseBy, so at most one of
                ' the two buttons appears. For example, an unarchived ticket with a blank
                ' ResponseBy shows Response to the administrator and hides Archive.
                If Principal.lblUser.Text = "Administrador" And Not LblIsArchived.Visible And TxtResponseBy.Text.Trim.Length = 0 Then
                    BtnResponse.Visible = True
                End If

                BtnSave.Visible = False
                BtnCancel.Visible = False
                BtnExit.Visible = True

                ' Define o foco
                TxtFilterText.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' The flag is set before the grid selection is reset, so any grid event raised by those calls
    ''' reaches FormList while it is suppressed.
    ''' </summary>
    Private Sub FormCreate()

        ' Estado
        _isInCreateMode = True

        ' Reset Seleção do DataGridView
        DgvHeader.ClearSelection()
        ' Leaving no current cell means no row stays highlighted as though it were being edited.
        DgvHeader.CurrentCell = Nothing

        ' Limpar
        TxtID.Text = String.Empty
        CmbSubject.SelectedValue = DBNull.Value
        TxtDocCode.Text = String.Empty
        TxtProductCode.Text = String.Empty
        LblIsArchived.Visible = False
        ' The state starts at 0 and its combo is disabled; FormSave also writes 0 for a new ticket
        ' whatever this combo shows.
        CmbState.SelectedValue = 0
        RtfRequestText.Text = String.Empty
        ' Shown for information only; FormSave writes the trimmed user label, not this box.
        TxtRequestBy.Text = Principal.lblUser.Text.Trim
        ' This local time is for display; the saved timestamps come from the server through
        ' GetDate.
        DtpRequestAt.Value = Date.Now
        RtfResponseText.Text = String.Empty
        TxtResponseBy.Text = String.Empty
        DtpResponseAt.Value = Date.Now

        ' Status dos Botões
        BtnCreate.Visible = False
        BtnArchive.Visible = False
        BtnResponse.Visible = False
        BtnSave.Visible = True
        BtnCancel.Visible = True
        BtnExit.Visible = False

        ' Criação de Pedido: Opções de Resposta
        LblState.Visible = True
        CmbState.Visible = True

        ' Detalhes Ativados
        GrpDetailCommon.Visible = True
        GrpDetailRequest.Visible = True
        GrpDetailResponse.Visible = True

        ' Desativar Controlos
        CmbState.Enabled = False

        ' Desativar Grupos
        GrpFilter.Enabled = False
        ' The filter and grid are disabled so the current row cannot change during entry; only the
        ' request fields stay editable.
        GrpHeader.Enabled = False
        GrpDetailCommon.Enabled = True
        GrpDetailRequest.Enabled = True
        GrpDetailResponse.Enabled = False

        ' Define o foco
        CmbSubject.Focus()

    End Sub

    Private Sub FormResponse()

        ' These checks and the archived check below return silently, leaving the form in list
        ' state with the response flag unset.
        If TxtID.Text.Trim.Length = 0 Then Return
        If Not IsNumeric(TxtID.Text.Trim) Then Return

        Dim ModelTicket As Model.TicketTable = _
            New Model.TicketTable(_modelContext, TxtID.Text.Trim, Nothing)

        ' The ticket is re-read from the database, so the archived check uses stored data rather
        ' than the grid.
        If Not ModelTicket.Refresh Then
            BrirobexComponents.MessageBox.Show("Erro ao ler assistência!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Verifica se o ticket já está arquivado
        If ModelTicket.IsArchived Then Exit Sub

        ' Estado
        _isInResponseMode = True

        ' Limpar
        CmbState.SelectedValue = DBNull.Value
        ' The state is cleared to the blank item, so the user must pick one; FormSave rejects both
        ' blank and 0.
        RtfResponseText.Text = String.Empty
        TxtResponseBy.Text = Principal.lblUser.Text.Trim
        DtpResponseAt.Value = Date.Now

        ' Status dos Botões
        BtnCreate.Visible = False
        BtnArchive.Visible = False
        BtnResponse.Visible = False
        BtnSave.Visible = True
        BtnCancel.Visible = True
        BtnExit.Visible = False

        ' Ativar Controlos
        CmbState.Enabled = True

        ' Desativar Grupos
        GrpFilter.Enabled = False
        GrpHeader.Enabled = False
        GrpDetailCommon.Enabled = False
        GrpDetailRequest.Enabled = False
        GrpDetailResponse.Enabled = True

        ' Ativar Controlos
        CmbState.Enabled = True

        ' Define o foco
        CmbState.Focus()

    End Sub

    ''' <summary>
    ''' Re-reads the ticket and stops silently if it is already archived or has no ResponseBy. It
    ''' then asks for confirmation, with No as the default, and saves only the IsArchived column.
    ''' Finally it reloads the list, closing the form if that reload fails.
    ''' </summary>
    Private Sub FormArchive()

        If TxtID.Text.Trim.Length = 0 Then Return
        If Not IsNumeric(TxtID.Text.Trim) Then Return

        Dim ModelTicket As Model.TicketTable = _
            New Model.TicketTable(_modelContext, TxtID.Text.Trim, Nothing)

        If Not ModelTicket.Refresh Then
            BrirobexComponents.MessageBox.Show("Erro ao ler assistência!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Verifica se o ticket já está arquivado
        If ModelTicket.IsArchived Then Exit Sub

        ' Caso não haja Resposta
        If IsNothing(ModelTicket.ResponseBy) Then Exit Sub

        ' Caso o arquivamento seja verificado
        If BrirobexComponents.MessageBox.Show("Confirma Arquivamento de Assistência " & TxtID.Text.Trim & "?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            ' Answering No leaves the ticket unchanged and the form as it was.
            Exit Sub
        End If

        ModelTicket.IsArchived = True

        ' Passing a single column name limits the save to the IsArchived field.
        If ModelTicket.Save(New String() {"IsArchived"}) = False Then
            BrirobexComponents.MessageBox.Show("Erro ao Arquivar Assistência!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        BrirobexComponents.MessageBox.Show("Assistência " & TxtID.Text.Trim & " Arquivada.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' The list is reloaded so the archived ticket drops out when the archived filter is
        ' unchecked.
        If Not LoadData() Then
            BrirobexComponents.MessageBox.Show("Erro ao carregar dados da base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Validates the fields in order, stopping at the first failure with the mode flags unchanged,
    ''' so the user stays in the current mode. It then builds or re-reads the model, takes the user
    ''' and the server date, fills the fields, and saves. The flags are cleared and the list
    ''' reloaded only after a successful save.
    ''' </summary>
    Private Sub FormSave()

        ' Validar Campos Obrigatórios

        If IsDBNull(CmbSubject.SelectedValue) Or IsDBNull(CmbSubject.Text) Then
            ' The blank lookup row gives a DBNull SelectedValue, which lands here.
            BrirobexComponents.MessageBox.Show("O campo <Assunto> não está preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSubject.Focus()
            Exit Sub
        End If

        ' Subject IDs below 1 are refused, and the displayed description must be 1 to 32
        ' characters after trimming.
        If CmbSubject.SelectedValue < 1 Or CmbSubject.Text.Trim.Length < 1 Or CmbSubject.Text.Trim.Length > 32 Then
            BrirobexComponents.MessageBox.Show("O campo <Assunto> não contém valores permitidos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSubject.Focus()
            Exit Sub
        End If

        If IsDBNull(CmbState.SelectedValue) Or IsDBNull(CmbState.Text) Then
            BrirobexComponents.MessageBox.Show("O campo <Estado> não está preenchido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbState.Focus()
            Exit Sub
        End If

        ' Accepts codes from -100 to 100 with a label of 1 to 32 characters; the four listed
        ' codes, -10, -1, 0 and 1, all pass.
        If CmbState.SelectedValue < -100 Or CmbState.SelectedValue > 100 Or CmbState.Text.Trim.Length < 1 Or CmbState.Text.Trim.Length > 32 Then
            BrirobexComponents.MessageBox.Show("O campo <Estado> não contém valores permitidos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbState.Focus()
            Exit Sub
        End If

        ' The request must be 1 to 512 characters after trimming, in both modes.
        If RtfRequestText.Text.Trim.Length < 1 Or RtfRequestText.Text.Trim.Length > 512 Then
            BrirobexComponents.MessageBox.Show("O campo <Pedido> não contém valores permitidos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            RtfRequestText.Focus()
            Exit Sub
        End If

        If IsDBNull(TxtDocCode.Text) Then
            TxtDocCode.Text = String.Empty
        End If

        If IsDBNull(TxtProductCode.Text) Then
            TxtProductCode.Text = String.Empty
        End If

        ' Verficação de Criação de Pedido: Associação de Documento e/ou Produto
        If _isInCreateMode And TxtDocCode.Text.Trim.Length = 0 And TxtProductCode.Text.Trim.Length = 0 Then
            ' When a new request has neither a document code nor a product code, the user must
            ' confirm; No, the default, returns focus to the document code.
            If BrirobexComponents.MessageBox.Show(Principal.lblUser.Text.Trim.ToUpper & ": Confirma que não quer associar o pedido a um documento e/ou produto?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                ' Define o foco
                TxtDocCode.Focus()
                Exit Sub
            End If
        End If

        ' Caso modo de Resposta
        If _isInResponseMode Then

            ' Gravação do Estado Aberto Proibida
            If CmbState.SelectedValue = 0 Then
                ' Only the closing states -10, -1 and 1 can be saved with a response.
                BrirobexComponents.MessageBox.Show("O campo <Estado> não pode ser mantido em [Aberto]!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Define o foco
                CmbState.Focus()
                Exit Sub
            End If

            ' The response must be 1 to 4000 characters after trimming.
            If RtfResponseText.Text.Trim.Length < 1 Or RtfResponseText.Text.Trim.Length > 4000 Then
                BrirobexComponents.MessageBox.Show("O campo <Resposta> não contém valores permitidos!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Define o foco
                RtfResponseText.Focus()
                Exit Sub
            End If

        End If


        ' Obter variáveis
        Dim UserCode As String = String.Empty
        Dim ServerDate As Date? = Nothing
        Dim TicketTable As Model.TicketTable = Nothing

        ' Caso modo de Criação
        If _isInCreateMode Then

            ' A new ticket model is built without an ID, and Init is called before any field is
            ' set.
            TicketTable = New Model.TicketTable(_modelContext, Nothing, Nothing)
            TicketTable.Init()

        Else

            ' Verifica se o texto do identificador único do ticket está vazio
            If TxtID.Text.Trim.Length = 0 Then
                ' Response mode reaches this point; the ID is checked again before the ticket is
                ' re-read.
                BrirobexComponents.MessageBox.Show("Erro ao ler assistência!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Verifica se o texto do identificador único do ticket é numérico
            If Not IsNumeric(TxtID.Text.Trim) Then
                BrirobexComponents.MessageBox.Show("Erro ao ler assistência!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Obtém o ticket guardado da base de dados
            TicketTable = New Model.TicketTable(_modelContext, TxtID.Text.Trim, Nothing)

            ' Re-reading loads the stored row, so only the columns listed in the later Save
            ' change.
            If Not TicketTable.Refresh Then
                BrirobexComponents.MessageBox.Show("Erro ao ler assistência!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        End If

        ' Obtém o utilizador
        UserCode = Principal.lblUser.Text.Trim
        ' The same trimmed user label is written to every By column in this save.
        If UserCode.Trim.Length = 0 Then
            BrirobexComponents.MessageBox.Show("Erro ao obter utilizador!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Obtém a data do servidor
        ServerDate = TicketTable.GetDate
        ' One server date feeds every timestamp written in this save, so RequestAt and CreatedAt,
        ' or ResponseAt and UpdatedAt, are equal.
        If IsNothing(ServerDate) Then
            BrirobexComponents.MessageBox.Show("Erro ao obter data do servidor!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Caso modo de Criação
        If _isInCreateMode Then

            ' Definir Pedido
            TicketTable.SubjectID = CmbSubject.SelectedValue
            ' Empty codes are stored as Nothing rather than as empty strings.
            TicketTable.DocCode = If(TxtDocCode.Text.Trim.Length = 0, Nothing, TxtDocCode.Text.Trim)
            TicketTable.ProductCode = If(TxtProductCode.Text.Trim.Length = 0, Nothing, TxtProductCode.Text.Trim)
            TicketTable.RequestText = RtfRequestText.Text.Trim
            TicketTable.RequestBy = UserCode
            TicketTable.RequestAt = ServerDate
            TicketTable.State = 0
            TicketTable.ResponseText = Nothing
            TicketTable.ResponseBy = Nothing
            TicketTable.ResponseAt = Nothing
            TicketTable.IsArchived = False
            TicketTable.IsActive = True
            TicketTable.IsDeleted = False
            TicketTable.CreatedAt = ServerDate
            TicketTable.CreatedBy = UserCode
            TicketTable.UpdatedAt = Nothing
            TicketTable.UpdatedBy = Nothing
            TicketTable.DeletedAt = Nothing
            TicketTable.DeletedBy = Nothing

            ' Save receives Nothing instead of a column list on the create path, while the
            ' response path names its columns.
            If TicketTable.Save(Nothing) = False Then
                BrirobexComponents.MessageBox.Show("Erro ao gravar pedido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        ElseIf _isInResponseMode Then

            ' Definir Pedido
            TicketTable.State = CmbState.SelectedValue
            ' Only the state, the response, and the update audit columns are set; the request
            ' fields are left as they were read.
            TicketTable.ResponseText = RtfResponseText.Text.Trim
            TicketTable.ResponseBy = UserCode
            TicketTable.ResponseAt = ServerDate
            TicketTable.UpdatedAt = ServerDate
            TicketTable.UpdatedBy = UserCode

            ' The six names limit the update to the columns set just above.
            If TicketTable.Save(New String() {"State", "ResponseText", "ResponseBy", "ResponseAt", "UpdatedAt", "UpdatedBy"}) = False Then
                BrirobexComponents.MessageBox.Show("Erro ao atualizar pedido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        End If

        ' Estado
        _isInCreateMode = False
        ' Both flags are cleared before LoadData, so FormList can reset the panel and buttons.
        _isInResponseMode = False

        ' A reload failure after a successful save closes the form.
        If Not LoadData() Then
            BrirobexComponents.MessageBox.Show("Erro ao carregar dados da base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Discards the entry without writing anything: it clears both mode flags and reloads the list,
    ''' which resets the panel and the buttons.
    ''' </summary>
    Private Sub FormCancel()

        ' Estado
        _isInCreateMode = False
        _isInResponseMode = False

        If Not LoadData() Then
            BrirobexComponents.MessageBox.Show("Erro ao carregar dados da base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Exit Sub
        End If

    End Sub

End Class
