Imports System.Data.SqlClient
Imports MessageBox = BrirobexComponents.MessageBox

''' <summary>
''' Changes the vehicle and the loading data (date, time, places) of a document already issued,
''' which Documentos opens after the edit code (InEditPass); Gravar writes them to DOCUMENTO_CB and
''' closes with OK, and Documentos reloads the document.
''' </summary>
Public Class Altera_Veiculo

    ''' <summary>
    ''' Codigo of the DOCUMENTO_CB row that BtnOK_Click updates; it is also appended to the title on
    ''' load.
    ''' </summary>
    Private ReadOnly CodDoc As String

    ''' <summary>
    ''' InitializeComponent must run first, since the lines after it fill controls it creates.
    ''' </summary>
    Public Sub New(ByVal codDoc As String, ByVal viatura As String, ByVal dataCarga As String, ByVal horaCarga As String, ByVal localCarga As String, ByVal localDescarga As String)
        InitializeComponent()
        Me.CodDoc = codDoc
        ViaturaComboBox.Text = viatura
        ' Text that is not a date leaves the picker at its initial value, which is what OK then
        ' saves.
        If IsDate(dataCarga) Then Data_CargaDateTimePicker.Value = CDate(dataCarga)
        Hora_CargaMaskedTextBox.Text = horaCarga
        Local_CargaTextBox.Text = localCarga
        Local_DescargaTextBox.Text = localDescarga
    End Sub

    Private Sub Altera_Veiculo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text &= " - " & CodDoc
        ' The plate passed in is kept and restored after the list is filled, so the document's
        ' vehicle stays shown even when it is not in VIATURAS or the read fails.
        Dim viatura As String = ViaturaComboBox.Text
        Try
            Dim dt As New DataTable
            ' The adapter opens and closes its own connection from the string; an error only shows
            ' a warning, and the box still takes typed text.
            Call New SqlDataAdapter("SELECT Matricula FROM VIATURAS ORDER BY Matricula", My.Settings.BrirobexConnectionString).Fill(dt)
            For Each r As DataRow In dt.Rows
                ViaturaComboBox.Items.Add(r("Matricula").ToString)
            Next
        Catch ex As Exception
            MessageBox.Show("Erro ao ler as viaturas!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ViaturaComboBox.Text = viatura
    End Sub

    Private Sub Altera_Veiculo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - FECHAR")
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' MaskCompleted needs every required mask position filled, and IsDate then refuses text
        ' that fills the mask but is no valid time, such as 25:70.
        If Not Hora_CargaMaskedTextBox.MaskCompleted OrElse Not IsDate(Hora_CargaMaskedTextBox.Text) Then
            MessageBox.Show("A hora de carga não é válida!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Hora_CargaMaskedTextBox.Focus()
            Exit Sub
        End If
        Try
            Using cn As New SqlConnection(My.Settings.BrirobexConnectionString)
                Dim cmd As New SqlCommand("UPDATE DOCUMENTO_CB SET Viatura = @Viatura, Data_Carga = @Data_Carga, Hora_Carga = @Hora_Carga, " &
                                          "Local_Carga = @Local_Carga, Local_Descarga = @Local_Descarga, Modificado = @Modificado WHERE Codigo = @Codigo", cn)
                ' Plates are stored trimmed and upper case: " ab12cd " becomes "AB12CD".
                cmd.Parameters.AddWithValue("@Viatura", ViaturaComboBox.Text.Trim.ToUpper)
                ' Typed as DateTime and cut to .Date, so no time of day is stored here; the time
                ' goes separately into Hora_Carga as the mask text.
                cmd.Parameters.Add("@Data_Carga", SqlDbType.DateTime).Value = Data_CargaDateTimePicker.Value.Date
                cmd.Parameters.AddWithValue("@Hora_Carga", Hora_CargaMaskedTextBox.Text)
                cmd.Parameters.AddWithValue("@Local_Carga", Local_CargaTextBox.Text.Trim)
                cmd.Parameters.AddWithValue("@Local_Descarga", Local_DescargaTextBox.Text.Trim)
                cmd.Parameters.AddWithValue("@Modificado", Principal.lblUser.Text & " : " & Now.ToString("dd/MM/yyyy - HH:mm"))
                cmd.Parameters.AddWithValue("@Codigo", CodDoc)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - ERRO AO GRAVAR - " & ex.Message)
            MessageBox.Show("Erro ao gravar os dados da viatura!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' The form stays open with no DialogResult set, so the dialog does not return OK.
            Exit Sub
        End Try
        ' OK is set only after the UPDATE ran without exception.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
