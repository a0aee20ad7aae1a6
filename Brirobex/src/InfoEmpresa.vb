Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' The company's data (EMPRESA), which documents, reports and the SAF-T file print: name,
''' address and contacts. The identification (CompanyID, NIF) is shown but not changed here; the
''' SAF-T software fields are not shown. Level 3 only reads.
''' </summary>
Public Class InfoEmpresa

    ''' <summary>Column and caption of each field, in screen order.</summary>
    Private Shared ReadOnly Campos() As String = {
        "CompanyID:Identificação", "TaxRegistrationNumber:NIF", "CompanyName:Nome", "AddressDetail:Morada",
        "StreetName:Rua", "BuildingNumber:Número", "PostalCode:Código Postal", "City:Localidade", "Region:Região",
        "Country:País", "CompanyAddress:Morada (Sede)", "Telephone:Telefone", "Fax:Fax", "Email:Email",
        "Website:Website", "TaxAccountingBasis:Sistema Contabilístico", "TaxEntity:Entidade Fiscal",
        "CurrencyCode:Moeda", "HeaderComment:Comentário"}

    ''' <summary>
    ''' Builds one caption and one text box per Campos entry, splitting the entry at ':'.
    ''' "City:Localidade" binds City to a box named CityTextBox captioned "Localidade :". The Load
    ''' handler matches these box names to lock the identification fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        TableLayoutPanel1.RowCount = Campos.Length
        For i As Integer = 0 To Campos.Length - 1
            Dim partes() As String = Campos(i).Split(":"c)
            Dim etiqueta As New Label With {.Text = partes(1) & " :", .AutoSize = True, .Anchor = AnchorStyles.Left}
            Dim caixa As New TextBox With {.Name = partes(0) & "TextBox", .Dock = DockStyle.Fill}
            ' With OnPropertyChanged each keystroke reaches the bound row, and formatting is
            ' enabled for non-text columns.
            caixa.DataBindings.Add(New Binding("Text", EMPRESABindingSource, partes(0), True, DataSourceUpdateMode.OnPropertyChanged))
            TableLayoutPanel1.Controls.Add(etiqueta, 0, i)
            TableLayoutPanel1.Controls.Add(caixa, 1, i)
        Next
    End Sub

    ''' <summary>
    ''' Access is read-only when the first character of the user level text is "3".
    ''' </summary>
    Private ReadOnly Property SoLeitura() As Boolean
        Get
            Return Principal.User_Level.Text.Substring(0, 1) = "3"
        End Get
    End Property

    Private Sub InfoEmpresa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Principal.Refresh()
        Try
            Me.EMPRESATableAdapter.Fill(Me.BrirobexDataSet.EMPRESA)
        Catch ex As Exception
            MessageBox.Show("Erro ao ler dados da empresa!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' A database without the company row gets one here, identified by the user.
        Dim novo As Boolean = Me.BrirobexDataSet.EMPRESA.Rows.Count = 0
        ' An empty table gets a blank row only for a user who can edit. In read-only mode the
        ' boxes stay empty.
        If novo AndAlso Not SoLeitura Then EMPRESABindingSource.AddNew()
        For Each caixa As Control In TableLayoutPanel1.Controls
            If TypeOf caixa Is TextBox Then
                ' At level 3 every box is read-only. Otherwise CompanyID and NIF are locked only
                ' for an existing row, so a new row can have them filled in.
                CType(caixa, TextBox).ReadOnly = SoLeitura OrElse (Not novo AndAlso (caixa.Name = "CompanyIDTextBox" OrElse caixa.Name = "TaxRegistrationNumberTextBox"))
            End If
        Next
        EMPRESASaveItem.Enabled = Not SoLeitura
    End Sub

    Private Sub InfoEmpresa_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
        Principal.Refresh()
    End Sub

    ''' <summary>
    ''' Validate and EndEdit push the pending edit into the row before the required fields are
    ''' checked.
    ''' </summary>
    Private Sub EMPRESASaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EMPRESASaveItem.Click
        Me.Validate()
        EMPRESABindingSource.EndEdit()
        Dim linha As DataRowView = CType(EMPRESABindingSource.Current, DataRowView)
        ' Without a name and a NIF nothing is written. The row stays as typed for the user to
        ' complete.
        If linha Is Nothing OrElse linha("CompanyName").ToString.Trim.Length = 0 OrElse linha("TaxRegistrationNumber").ToString.Trim.Length = 0 Then
            MessageBox.Show("O nome e o NIF da empresa são obrigatórios!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            Me.EMPRESATableAdapter.Update(Me.BrirobexDataSet.EMPRESA)
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO AO GRAVAR - " & ex.Message)
            MessageBox.Show("Erro ao gravar dados da empresa!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        MessageBox.Show("Dados da empresa gravados!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' CancelEdit drops the current edit. RejectChanges then restores every row to its state
        ' after the last Fill or Update, which also removes a row added by AddNew.
        EMPRESABindingSource.CancelEdit()
        Me.BrirobexDataSet.EMPRESA.RejectChanges()
    End Sub

End Class
