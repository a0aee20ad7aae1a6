' Keeps and releases a database edit lock on the open Documento_Cb row, and adds a few lookups and
' a settle action for the Documentos form. The lock lives in the row's InEdit, InEditUser,
' InEditDev and InEditDateTime columns. The TmrInEditLock tick refreshes InEditDateTime while the
' row is held by the user and device shown on Principal, and InEditUnlock clears all four columns.
' Both follow the same order inside one _modelContext transaction: parse the id from
' Codigo_AutoTextBox, read the lock columns, check ownership, write, then commit, with a rollback
' on every early exit after the transaction begins. The tick counts consecutive failures in
' _tmrInEditLockFailCount and closes the form when they pile up.
Imports Brirobex.Tools
Imports BrirobexComponents
Imports System.Threading
Imports System.Data.SqlClient

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Releases the edit lock only when the row is flagged and held by the current user and device;
    ''' a lock that is absent or owned elsewhere is left untouched, and the method ends silently.
    ''' </summary>
    Private Sub InEditUnlock()
        '
        ' Obter o id do documento
        '
        Dim id As Long
        Try
            id = CLng(Codigo_AutoTextBox.Text)
        Catch ex As Exception
            ' Returning here leaves TmrInEditLock running, since the timer is only switched off
            ' after the id parses.
            Return
        End Try
        '
        ' Desativar o temporizador
        '
        TmrInEditLock.Enabled = False
        '
        ' Começar a transação
        '
        If Not _modelContext.BeginTransaction() Then
            ' The timer is already disabled at this point, so this and any later early return
            ' leave the lock in the database but no longer refreshed by this form.
            _modelContext.LogException(_modelContext.LastException)
            Return
        End If
        '
        ' Ler estado atual do documento
        '
        Dim sql As String
        Dim args As Dictionary(Of SqlParameter, Object)
        Dim cancel As Boolean

        sql = "SELECT InEdit, InEditUser, InEditDev " + _
              "FROM Documento_Cb " + _
              "WHERE Codigo_Auto = @Id"

        args = New Dictionary(Of SqlParameter, Object)
        cancel = False

        args = New Dictionary(Of SqlParameter, Object)
        args.Add(New SqlParameter("@Id", SqlDbType.BigInt), id)

        Dim tb As DataTable = Nothing
        ' ExecuteReader reports through cancel, and the code treats a False value after the call
        ' as failure and True as success.
        tb = _modelContext.ExecuteReader(sql, args, cancel)

        If Not cancel Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            Return
        End If

        If IsNothing(tb) Then
            _modelContext.RollbackTransaction()
            Return
        End If

        ' Exactly one row is required; zero rows or more than one end the unlock with a rollback
        ' and no change.
        If tb.Rows.Count <> 1 Then
            _modelContext.RollbackTransaction()
            Return
        End If

        Dim inEdit = Nothing
        Dim inEditUser = Nothing
        Dim inEditDev = Nothing

        ' The count check above guarantees this loop runs once.
        For Each row As DataRow In tb.Rows
            inEdit = row.Item("inEdit")
            inEditUser = row.Item("inEditUser")
            inEditDev = row.Item("inEditDev")
        Next
        '
        ' Verificar dados obtidos
        '
        If IsNothing(inEdit) Or IsDBNull(inEdit) Then
            ' NULL or missing columns become False or empty strings, so the checks below see a
            ' lock that is not held.
            inEdit = False
        End If

        If IsNothing(inEditUser) Or IsDBNull(inEditUser) Then
            inEditUser = String.Empty
        End If

        If IsNothing(inEditDev) Or IsDBNull(inEditDev) Then
            inEditDev = String.Empty
        End If
        '
        ' Verificar se o documento é editável por este dispositivo
        '
        If inEdit = False Or inEditUser.ToString.Trim = String.Empty Or inEditDev.ToString.Trim = String.Empty Then
            ' There is nothing to release when the row is not flagged or has no owner recorded.
            _modelContext.RollbackTransaction()
            Return
        End If
        ' Only the database values are trimmed; the label texts are compared as they are, so a
        ' stored 'u1 ' matches a label 'u1' but not ' u1'.
        If inEditUser.ToString.Trim <> Principal.lblUser.Text Or inEditDev.ToString.Trim <> Principal.LblDeviceID.Text Then
            _modelContext.RollbackTransaction()
            Return
        End If
        '
        ' Desbloquear edição
        '
        sql = "UPDATE Documento_Cb" + Environment.NewLine
        ' Clearing all four columns returns the row to the state that the checks above treat as
        ' unlocked.
        sql += "SET" + Environment.NewLine
        sql += "    InEdit = 0," + Environment.NewLine
        sql += "    IneditUser = NULL," + Environment.NewLine
        sql += "    IneditDev = NULL," + Environment.NewLine
        sql += "    InEditDateTime = NULL" + Environment.NewLine
        sql += "WHERE" + Environment.NewLine
        sql += "    Codigo_Auto = @Id"

        args = New Dictionary(Of SqlParameter, Object)
        args.Add(New SqlParameter("@Id", SqlDbType.BigInt), id)

        ' This uses the same success convention as the read: False in cancel after the call means
        ' failure.
        _modelContext.ExecuteNonQuery(sql, args, cancel)
        If Not cancel Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            Return
        End If
        '
        ' Atualizar dados do documento e terminar a transação
        '
        If Not _modelContext.CommitTransaction() Then
            ' The rollback after a failed commit ends the transaction on this path too.
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            Return
        End If

    End Sub
    ''' <summary>
    ''' Acts as a heartbeat for the edit lock. While the row is still held by this user and device,
    ''' it stamps InEditDateTime; every failed step adds one to _tmrInEditLockFailCount, and a full
    ''' success resets it to 0.
    ''' </summary>
    Private Sub TmrInEditLock_Tick(sender As Object, e As EventArgs) Handles TmrInEditLock.Tick

        '
        ' Verificar o contador de erros
        '
        If _tmrInEditLockFailCount > 2 Then

            ' This check runs before any work. After three consecutive failed ticks the count is
            ' 3, so the fourth tick resets the count, stops the timer and closes the form.
            _tmrInEditLockFailCount = 0
            ' The timer is stopped before the modal message box because a Windows Forms timer
            ' keeps ticking during its message loop and would otherwise stack more boxes.
            TmrInEditLock.Enabled = False

            MessageBox.Show("Erro ao bloquear documento para edição. O documento vai ser encerrado!", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Me.Close()

            Return
        End If
        '
        ' Obter o id do documento
        '
        Dim id As Long
        Try
            id = CLng(Codigo_AutoTextBox.Text)
        Catch ex As Exception
            ' An unparsable id counts as a failure, so a form without a valid id closes itself
            ' after a few ticks.
            _tmrInEditLockFailCount += 1
            Return
        End Try
        '
        ' Começar a transação
        '
        If Not _modelContext.BeginTransaction() Then
            _modelContext.LogException(_modelContext.LastException)
            _tmrInEditLockFailCount += 1
            Return
        End If
        '
        ' Ler estado atual do documento
        '
        Dim sql As String
        Dim args As Dictionary(Of SqlParameter, Object)
        Dim cancel As Boolean

        sql = "SELECT InEdit, InEditUser, InEditDev " + _
              "FROM Documento_Cb " + _
              "WHERE Codigo_Auto = @Id"

        args = New Dictionary(Of SqlParameter, Object)
        cancel = False

        args = New Dictionary(Of SqlParameter, Object)
        args.Add(New SqlParameter("@Id", SqlDbType.BigInt), id)

        Dim tb As DataTable = Nothing
        tb = _modelContext.ExecuteReader(sql, args, cancel)

        If Not cancel Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            _tmrInEditLockFailCount += 1
            Return
        End If

        If IsNothing(tb) Then
            _modelContext.RollbackTransaction()
            _tmrInEditLockFailCount += 1
            Return
        End If

        If tb.Rows.Count <> 1 Then
            _modelContext.RollbackTransaction()
            _tmrInEditLockFailCount += 1
            Return
        End If

        Dim inEdit = Nothing
        Dim inEditUser = Nothing
        Dim inEditDev = Nothing

        For Each row As DataRow In tb.Rows
            inEdit = row.Item("inEdit")
            inEditUser = row.Item("inEditUser")
            inEditDev = row.Item("inEditDev")
        Next
        '
        ' Verificar dados obtidos
        '
        If IsNothing(inEdit) Or IsDBNull(inEdit) Then
            inEdit = False
        End If

        If IsNothing(inEditUser) Or IsDBNull(inEditUser) Then
            inEditUser = String.Empty
        End If

        If IsNothing(inEditDev) Or IsDBNull(inEditDev) Then
            inEditDev = String.Empty
        End If
        '
        ' Verificar se o documento é editável por este dispositivo
        '
        If inEdit = False Or inEditUser.ToString.Trim = String.Empty Or inEditDev.ToString.Trim = String.Empty Then
            ' Unlike InEditUnlock, finding the lock absent here counts as a failure.
            _modelContext.RollbackTransaction()
            _tmrInEditLockFailCount += 1
            Return
        End If
        If inEditUser.ToString.Trim <> Principal.lblUser.Text Or inEditDev.ToString.Trim <> Principal.LblDeviceID.Text Then
            ' A lock now owned by another user or device also counts as a failure, so losing the
            ' lock leads to the form closing.
            _modelContext.RollbackTransaction()
            _tmrInEditLockFailCount += 1
            Return
        End If
        '
        ' Atualizar o tempo de geração do lock
        '
        sql = "UPDATE Documento_Cb " + _
              "SET InEditDateTime = GETDATE() " + _
              "WHERE Codigo_Auto = @Id"

        args = New Dictionary(Of SqlParameter, Object)
        args.Add(New SqlParameter("@Id", SqlDbType.BigInt), id)

        ' The UPDATE stamps InEditDateTime with GETDATE(), which is the database server's clock
        ' and not this machine's.
        _modelContext.ExecuteNonQuery(sql, args, cancel)
        If Not cancel Then
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            _tmrInEditLockFailCount += 1
            Return
        End If
        '
        ' Confirmar a alteração
        '
        If Not _modelContext.CommitTransaction() Then
            ' A commit failure counts like any other failure.
            _modelContext.LogException(_modelContext.LastException)
            _modelContext.RollbackTransaction()
            _tmrInEditLockFailCount += 1
            Return
        End If
        '
        ' Terminar a função
        '
        _tmrInEditLockFailCount = 0
    End Sub

    ''' <summary>
    ''' Looks up one supplier row by NIF into a DataSet table named FORNECEDORES, which holds no
    ''' rows when nothing matches. The nif argument must not be Nothing, because Trim is called on
    ''' it outside any Try. Errors are shown in a message box rather than thrown, and the DataSet is
    ''' returned in every case.
    ''' </summary>
    Private Function GetFornecedorByNIF(ByVal nif As String) As DataSet

        Dim cn_str As String = My.Settings.BrirobexConnectionString
        Dim cn As New SqlClient.SqlConnection(cn_str)
        Try
            cn.Open()
        Catch ex As Exception
            MessageBox.Show("Erro ao obter lista de clientes.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Dim da As New SqlClient.SqlDataAdapter("SELECT TOP(1) * FROM fornecedores WHERE nif = @nif", cn)
        ' Leading and trailing spaces are trimmed, so ' 123 ' searches for '123'.
        da.SelectCommand.Parameters.AddWithValue("@nif", nif.Trim)
        Dim ds As New DataSet
        Try
            da.Fill(ds, "FORNECEDORES")
        Catch ex As Exception
            MessageBox.Show("Erro ao obter lista de clientes #2.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block closes the connection whether or not Fill succeeded.
            cn.Close()
        End Try

        Return ds

    End Function


    ''' <summary>
    ''' Returns the document's emitir flag as an Int32. ISNULL turns a NULL flag into 0, and when no
    ''' row matches, ExecuteScalar returns Nothing, which Convert.ToInt32 also turns into 0. Any
    ''' exception is shown with its full text and yields -1, so callers can tell an error (-1) from
    ''' not emitted (0).
    ''' </summary>
    Public Function Is_Documento_Emitido(id As Long) As Integer

        Dim cn_str As String = My.Settings.BrirobexConnectionString
        Dim cn As New SqlConnection(cn_str)

        Dim sqlComm As New SqlCommand
        Dim sqlString As String = _
            "SELECT ISNULL(emitir, 0) AS emitir FROM documento_cb WHERE codigo_auto = @id"
        Try
            sqlComm.CommandType = CommandType.Text
            sqlComm.CommandText = sqlString
            sqlComm.Parameters.AddWithValue("@id", id)
            sqlComm.Connection = cn
            cn.Open()
            Return Convert.ToInt32(sqlComm.ExecuteScalar)

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return -1
        Finally
            ' The command and connection are disposed on both the success and error paths.
            sqlComm.Dispose()
            cn.Close()
            cn.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Follows the same contract as Is_Documento_Emitido but reads pronto; the emitir alias has no
    ''' effect, because ExecuteScalar takes the first column of the first row.
    ''' </summary>
    Public Function Is_Documento_Separado(id As Long) As Integer

        Dim cn_str As String = My.Settings.BrirobexConnectionString
        Dim cn As New SqlConnection(cn_str)

        Dim sqlComm As New SqlCommand
        Dim sqlString As String = _
            "SELECT ISNULL(pronto, 0) AS emitir FROM documento_cb WHERE codigo_auto = @id"
        Try
            sqlComm.CommandType = CommandType.Text
            sqlComm.CommandText = sqlString
            sqlComm.Parameters.AddWithValue("@id", id)
            sqlComm.Connection = cn
            cn.Open()
            Return Convert.ToInt32(sqlComm.ExecuteScalar)

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return -1
        Finally
            sqlComm.Dispose()
            cn.Close()
            cn.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Marks a document as settled only if it passes every check in turn; the first check that
    ''' fails shows its message and stops with nothing saved.
    ''' </summary>
    Private Sub TsmiLiquidarDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TsmiLiquidarDoc.Click
        '
        ' Obter o codigo auto do documento
        '
        Dim codAuto As String = GetCodigoAutoDocumento(CodigoTextBox2.Text)

        ' IsNumeric alone is not enough: '99999999999999999999' counts as numeric but overflows
        ' Long in CLng, which the Catch below reports with the same message.
        If Not IsNumeric(codAuto) Then
            MessageBox.Show("Erro ao obter o ID do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Dim id As Int64 = 0
        Try
            id = CLng(codAuto)
        Catch ex As Exception
            MessageBox.Show("Erro ao obter o ID do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End Try
        '
        ' Ler o documento
        '
        Dim rec As New Model.DocumentoCbTable(_modelContext, id, Nothing)

        ' A False result from Refresh stops before any check on the record.
        If Not rec.Refresh Then
            MessageBox.Show("Erro ao ler documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        '
        ' Verificar se o documento é uma fatura
        '
        If (rec.Tipo_Doc <> 1) And (rec.Tipo_Doc <> 14) Then
            ' Only Tipo_Doc 1 or 14 passes; any other code gets the not-an-invoice message.
            MessageBox.Show("O documento não é uma fatura!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        '
        ' Verificar se o documento está emitido
        '
        If rec.Emitir <> True Then
            MessageBox.Show("O documento não está emitido!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        '
        ' Verificar o estado de liquidação do documento
        '
        If rec.Liquidado = True Then
            MessageBox.Show("O documento já se encontra liquidado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        '
        ' Verificar o estado do documento
        '
        If rec.InvoiceStatus = "A" Then
            MessageBox.Show("O documento está anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        '
        ' Verificar o valor de pagamento do documento
        '
        If rec.Total_Sem_Retencao <> 0 Or rec.GrandTotal <> 0 Or rec.ValorTotal <> 0 Or rec.VPendente <> 0 Then
            ' All four totals must be exactly zero, so a VPendente of 0.01 with the rest at 0 is
            ' rejected.
            MessageBox.Show("O documento não tem valor zero!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        '
        ' Liquidar o documento
        '
        rec.Liquidado = True
        ' The flag is set in memory and Save is given the field name Liquidado; on False the user
        ' sees an error and no success message.
        If rec.Save("Liquidado") = False Then
            MessageBox.Show("Erro ao liquidar documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        MessageBox.Show("Documento " & rec.Codigo & " liquidado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

End Class
