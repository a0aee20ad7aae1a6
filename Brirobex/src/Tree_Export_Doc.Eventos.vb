' Runs a form that lists documents of an origin type so they can be exported or copied to a
' destination type, filtered by a text box and a search mode picked from three menu items. On load
' it reads both document types from Principal, fills the year combos, opens a ModelContext and
' fills the tree list through one of the ActualizaLinhas methods; any failed load closes the form.
' The OK button marks an export as in progress, runs Inicia_Exportacao, reports the resulting
' codes and reloads the list. The _isToolStripEditing flag stops text changes made by code, or
' made while a search runs, from starting another query.
Imports Brirobex.Model
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports WinControls.ListView

Partial Public Class Tree_Export_Doc
    Inherits System.Windows.Forms.Form

#Region "Variáveis de instânicia"

    ''' <summary>
    ''' Origin and destination document types, copied from Principal in Load and passed as strings
    ''' to every ActualizaLinhas call.
    ''' </summary>
    Private _tpDocOrigem As Integer = 0
    Private _tpDocDestino As Integer = 0
    Private _contadorDocumento As String = String.Empty
    ''' <summary>
    ''' Chooses how btnOK reloads the list after an export: 0 reloads all rows, 1 to 3 filter by
    ''' client code, client name or document code. It starts at 0, so by default all rows are
    ''' reloaded.
    ''' </summary>
    Private _tipoPesquisa As Integer = 0
    Private _codDocAuto As String = String.Empty  'Código do Documento Automático
    Private _newCodINT As String = String.Empty  'Novo Código Interno do Documento
    ''' <summary>
    ''' Re-entrance guard for ToolStripTextBox1_TextChanged. While it is True, text changes start no
    ''' query. It is held as an Object but only ever given Boolean values.
    ''' </summary>
    Private _isToolStripEditing As Object = False
    ''' <summary>
    ''' Document code given to the constructor. Load copies it into the search box, and a non-empty
    ''' code makes the first load a filtered search instead of loading every row.
    ''' </summary>
    Private _documentCode As Object = String.Empty
#End Region

#Region "Propriedades Públicas"

#End Region

#Region "Construtores"
    ''' <summary>
    ''' The fields are set before InitializeComponent runs. _tpExportacao is later compared with
    ''' "EXPORTA", and any other value is treated as a copy in the status and result messages.
    ''' </summary>
    Public Sub New(ByVal TipoExportacao As String, Optional documentCode As String = "")

        MyBase.New()

        ' Variavél que indica o tipo de exportação
        _tpExportacao = TipoExportacao

        'Include the selected ducument code
        _documentCode = documentCode

        'Chama Procedimento InitializeComponent
        InitializeComponent()

    End Sub
#End Region


#Region "Eventos"
    ''' <summary>
    ''' Carrega os dados iniciais para o treeview.
    ''' </summary>
    Private Sub Tree_Export_Doc_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        ' The context is only created here. It is opened further down, after the toolbar is set
        ' up, and FormClosed closes it and releases it.
        _modelContext = New ModelContext(My.Settings.BrirobexConnectionString)

        _tpDocOrigem = Principal.TpDocOrigem
        _tpDocDestino = Principal.TpDocDestino

        '---------------------------------------------
        'Bloqueia alteração de conteúdos em controlo
        '---------------------------------------------
        _isToolStripEditing = True

        'Add document code if selected
        ToolStripTextBox1.Text = _documentCode

        'Acerta lista de anos a considerar
        'Obtem ano corrente
        Dim intAno As Integer = DateTime.Now.Year

        ' The first year combo lists the current year down to 2000, and the second lists it down
        ' to 2001. For a current year Y they hold Y-Y+2000+1 and Y-2001+1 items.
        For i As Integer = intAno To 2000 Step -1
            ToolStripComboBoxAno1.Items.Add(i)

        Next

        For i As Integer = intAno To 2001 Step -1
            ToolStripComboBoxAno2.Items.Add(i)

        Next

        'Selcciona Ano corrente

        If (DateTime.Now.Month < 5) Then
            'Selcciona Ano anterior
            ToolStripComboBoxAno1.SelectedItem = intAno - 1
        Else
            ' From January to April (Month < 5) the first combo selects the previous year, and
            ' from May on it selects the current year. The items are boxed Integers, so assigning
            ' an Integer selects the matching item.
            ToolStripComboBoxAno1.SelectedItem = intAno
        End If

        ' The second combo always starts on the current year.
        ToolStripComboBoxAno2.SelectedItem = intAno

        '---------------------------
        'Desbloqueia alterações
        '---------------------------
        _isToolStripEditing = False


        'Aplica idioma
        ApplyFormLanguage()

        'Configurar visibilidade da coluna com estado extra
        TreeListView.Columns(6).Hidden = True

        'Permitir selecção múltipla de itens
        TreeListView.MultiSelect = True


        'Abre conexão com o modelo de dados
        If Not _modelContext.Open Then

            ' If the connection fails, the user and time are logged, a message is shown and the
            ' form closes before any rows load. FormClosing and FormClosed still run after this.
            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - INICIO - Erro ao aceder a base de dados!")
            BrirobexComponents.MessageBox.Show("Erro ao aceder a base de dados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        'Carrega dados
        If ToolStripTextBox1.Text.Length > 0 Then

            'Verifica se é linhas
            If CódigoClienteToolStripMenuItem.Checked Then
                'Mais detalhes relacionados com este documento
                If Not ActualizaLinhasCodCliente(_tpDocOrigem.ToString, _tpDocDestino.ToString, ToolStripTextBox1.Text) Then

                    ' A failed query closes the form. If the text is not empty and no mode item is
                    ' checked, no branch runs and the list stays empty.
                    Me.Close()
                    Exit Sub

                End If
            ElseIf NomeClienteToolStripMenuItem.Checked Then
                'Mais detalhes relacionados com este documento
                If Not ActualizaLinhasNomeCliente(_tpDocOrigem.ToString, _tpDocDestino.ToString, ToolStripTextBox1.Text) Then

                    Me.Close()
                    Exit Sub

                End If
            ElseIf DocumentoToolStripMenuItem.Checked Then
                'Mais detalhes relacionados com este documento
                If Not ActualizaLinhasCodDoc(_tpDocOrigem.ToString, _tpDocDestino.ToString, ToolStripTextBox1.Text) Then

                    Me.Close()
                    Exit Sub

                End If
            End If

        Else
            'Mais detalhes relacionados com este documento
            If Not ActualizaLinhasTodas(_tpDocOrigem.ToString, _tpDocDestino.ToString) Then

                Me.Close()
                Exit Sub

            End If
        End If

    End Sub

    ''' <summary>
    ''' Every close clears the export-in-progress flag. On the cancel path of btnOK this happens
    ''' twice, first in btnOK and then here.
    ''' </summary>
    Private Sub Tree_Export_Doc_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Sinaliza término de proceso de Exportação
        Set_Exportacao_Curso_False(False)

        'Diário de ocorrências sobre o utilizador
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()

    End Sub

    ''' <summary>
    ''' Releases the context created in Load. This runs even when Load closed the form early.
    ''' </summary>
    Private Sub Tree_Export_Doc_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        'Disposes resource
        _modelContext.Close()
        _modelContext = Nothing

    End Sub

    ''' <summary>
    ''' Both buttons stay disabled until the export and the refresh finish, so an export cannot be
    ''' started twice.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        Me.btnOK.Enabled = False
        Me.BtnCancel.Enabled = False
        ToolStripProgressBar1.Visible = True

        If _tpExportacao = "EXPORTA" Then
            ToolStripStatusLabel1.Text = "Exportação em curso..."
        Else
            ToolStripStatusLabel1.Text = "Cópia de documento em curso..."
        End If

        'Sinaliza início de proceso de exportação
        If Set_Exportacao_Curso_True() Then
            ' Inicia_Exportacao returns -1 when cancelled, which closes the form, and 0 on
            ' failure, which keeps the form open. Any other value counts as success and passes
            ' True to Set_Exportacao_Curso_False. If Set_Exportacao_Curso_True returns False,
            ' nothing is exported and the buttons are simply restored.
            Dim result As Integer = Inicia_Exportacao()
            If result = -1 Then     'Cancelou
                Set_Exportacao_Curso_False(False)
                Me.Close()
                Exit Sub
            ElseIf result = 0 Then     'Falhou
                Set_Exportacao_Curso_False(False)
            Else
                Set_Exportacao_Curso_False(True)
                If _tpExportacao = "EXPORTA" Then
                    ' An export may produce several codes, joined with ", ". For example, codes A1
                    ' and A2 show as "A1, A2". A copy reports only the first code.
                    BrirobexComponents.MessageBox.Show("Documento exportado com sucesso com o(s) código(s) " & String.Join(", ", _dataExported.ToArray()), Application.ProductName,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    BrirobexComponents.MessageBox.Show("Documento copiado com sucesso com o código " & _dataExported.First, Application.ProductName,
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            End If

            'Refresh
            Select Case _tipoPesquisa
                ' The list is reloaded after a failure as well as after a success. A _tipoPesquisa
                ' outside 0 to 3 leaves the list unchanged, and a failed reload closes the form.
                Case 0
                    'Mais detalhes relacionados com este documento
                    If Not ActualizaLinhasTodas(_tpDocOrigem.ToString, _tpDocDestino.ToString) Then

                        Me.Close()
                        Exit Sub

                    End If

                Case 1
                    'Mais detalhes relacionados com este documento
                    If Not ActualizaLinhasCodCliente(_tpDocOrigem.ToString, _tpDocDestino.ToString, ToolStripTextBox1.Text) Then

                        Me.Close()
                        Exit Sub

                    End If

                Case 2
                    'Mais detalhes relacionados com este documento
                    If Not ActualizaLinhasNomeCliente(_tpDocOrigem.ToString, _tpDocDestino.ToString, ToolStripTextBox1.Text) Then

                        Me.Close()
                        Exit Sub

                    End If

                Case 3
                    'Mais detalhes relacionados com este documento
                    If Not ActualizaLinhasCodDoc(_tpDocOrigem.ToString, _tpDocDestino.ToString, ToolStripTextBox1.Text) Then

                        Me.Close()
                        Exit Sub

                    End If

            End Select


        End If


        Me.btnOK.Enabled = True
        ' After the first run, the cancel button reads "&Fechar". The ampersand makes F its access
        ' key.
        Me.BtnCancel.Text = "&Fechar"
        Me.BtnCancel.Enabled = True
        ToolStripProgressBar1.Visible = False

        If _tpExportacao = "EXPORTA" Then
            ToolStripStatusLabel1.Text = "Seleccione documentos a exportar..."
        Else
            ToolStripStatusLabel1.Text = "Seleccione documentos a copiar..."
        End If

    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The three mode items act like radio buttons, with exactly one checked after any click. A
    ''' click does not reload the list; the new mode applies at the next text change.
    ''' </summary>
    Private Sub CódigoClienteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CódigoClienteToolStripMenuItem.Click

        'Actualiza contexto para linhas
        CódigoClienteToolStripMenuItem.Checked = True
        NomeClienteToolStripMenuItem.Checked = False
        DocumentoToolStripMenuItem.Checked = False

    End Sub

    Private Sub NomeClienteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NomeClienteToolStripMenuItem.Click

        CódigoClienteToolStripMenuItem.Checked = False
        NomeClienteToolStripMenuItem.Checked = True
        DocumentoToolStripMenuItem.Checked = False

    End Sub

    Private Sub DocumentoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DocumentoToolStripMenuItem.Click

        CódigoClienteToolStripMenuItem.Checked = False
        NomeClienteToolStripMenuItem.Checked = False
        DocumentoToolStripMenuItem.Checked = True

    End Sub

    Private Sub ToolStripTextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripTextBox1.TextChanged

        'Verifica outros eventos em curso
        If Not _isToolStripEditing Then

            ' Setting the guard before DoEvents means that a TextChanged processed during DoEvents
            ' or during the query is ignored rather than starting a nested query.
            _isToolStripEditing = True

            Cursor.Current = Cursors.WaitCursor
            ' DoEvents processes pending messages so the wait cursor shows before the query, which
            ' may take a while, blocks the UI thread.
            Application.DoEvents()
            'Verifica se existe dados a pesquisar
            If ToolStripTextBox1.Text.Length > 0 Then
                'Verifica se é linhas
                If CódigoClienteToolStripMenuItem.Checked Then
                    'Mais detalhes relacionados com este documento
                    If Not ActualizaLinhasCodCliente(_tpDocOrigem.ToString, _tpDocDestino.ToString, ToolStripTextBox1.Text) Then

                        ' Unlike Load, there is no Exit Sub after Close. Execution continues, so
                        ' the cursor and the guard below are still reset.
                        Me.Close()

                    End If
                ElseIf NomeClienteToolStripMenuItem.Checked Then
                    'Mais detalhes relacionados com este documento
                    If Not ActualizaLinhasNomeCliente(_tpDocOrigem.ToString, _tpDocDestino.ToString, ToolStripTextBox1.Text) Then

                        Me.Close()

                    End If
                ElseIf DocumentoToolStripMenuItem.Checked Then
                    'Mais detalhes relacionados com este documento
                    If Not ActualizaLinhasCodDoc(_tpDocOrigem.ToString, _tpDocDestino.ToString, ToolStripTextBox1.Text) Then

                        Me.Close()

                    End If
                End If

            Else
                'Mais detalhes relacionados com este documento
                If Not ActualizaLinhasTodas(_tpDocOrigem.ToString, _tpDocDestino.ToString) Then

                    Me.Close()

                End If
            End If

            ' The guard is cleared only after the query, so each keystroke made while the form is
            ' idle runs a fresh search on the full current text.
            Cursor.Current = Cursors.Default

            _isToolStripEditing = False

        End If


    End Sub

#End Region


End Class
