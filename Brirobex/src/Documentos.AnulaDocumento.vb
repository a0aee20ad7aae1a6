' Cancels a document inside one database transaction. It asks the user for a reason and reloads
' the document header and, for emission types, its final-document header. It refuses when either
' header was already sent to AT, except for nine types that are still on their emission day. It
' then marks both header tables as cancelled with the reason appended, deletes the stock notes
' tied to type 14 or type 3 documents, and asks DocumentosController to record the cancellation.
' Every failure rolls back, warns and returns False; only a full pass commits and reports the
' cancelled notes.
Imports DevComponents.DotNetBar
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports Microsoft.Reporting.WinForms
Imports Brirobex.Controls
Imports Brirobex.Utils
Imports MessageBox = BrirobexComponents.MessageBox

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Funções"

    ''' <summary>
    ''' Returns True only after a successful commit. CodigoDoc is the key used both for loading the
    ''' headers and in the WHERE clause of both UPDATE statements.
    ''' </summary>
    Private Function Anula_Documento(ByVal CodigoDoc As String) As Boolean
        ' InputBox returns an empty string on Cancel. DocumentExportCancel below refuses an empty
        ' reason, so the cancellation is then rolled back, with its warning.
        Dim motivo As String = InputBox("Qual o motivo para anular o documento ?", Application.ProductName, "Engano")
        ' These stay Nothing unless the matching stock branch below loads them; the messages at
        ' the end test them to decide which cancelled notes to report.
        Dim stockTable As Model.StockHeaderTable = Nothing
        Dim nssTable As Model.StockHeaderTable = Nothing
        Dim nrsTable As Model.StockHeaderTable = Nothing
        ' This is taken from CodigoTextBox2 before the transaction starts, and it is checked only
        ' inside the type 14 and type 3 branches.
        Dim codeNumeric As String = CStr(GetCodigoAutoDocumento(CodigoTextBox2.Text))

        ' The transaction opens before any read, so every later exit can roll back everything done
        ' so far.
        If Not _modelContext.BeginTransaction() Then
            MessageBox.Show("Erro ao iniciar transação para atualização de stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Dim docTable As New Model.DocumentoCbTable(_modelContext, Nothing, CodigoDoc)
        ' The header is reread from the database, so the SentAT flag, type and emission date come
        ' from the stored row rather than from the form.
        If Not docTable.Refresh() Then
            _modelContext.RollbackTransaction()
            MessageBox.Show("Erro ao ler cabeçalho de documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' For these nine types, a document already sent to AT can still be cancelled on the
        ' calendar day it was issued. Any other type that was sent to AT is refused outright by
        ' the ElseIf branch.
        If (docTable.Tipo_Doc = 19 Or docTable.Tipo_Doc = 20 Or docTable.Tipo_Doc = 21 Or docTable.Tipo_Doc = 15 Or docTable.Tipo_Doc = 7 _
                Or docTable.Tipo_Doc = 16 Or docTable.Tipo_Doc = 8 Or docTable.Tipo_Doc = 22 Or docTable.Tipo_Doc = 9) Then
            If (docTable.SentAT) Then
                ' GetValueOrDefault turns a missing date into DateTime.MinValue, which is the
                ' value that comparing with Nothing detects.
                Dim docDate As DateTime = docTable.GetDate().GetValueOrDefault()
                If (docDate = Nothing) Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao obter data do servidor. Documento NÃO Anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
                ' Year, month and day are compared separately, so the time of day is ignored. A
                ' document issued at 09:00 passes against a reference date of 18:00 the same day,
                ' but fails against any time on the next day.
                If (docTable.DataEmissao.Value.Year <> docDate.Year _
                        Or docTable.DataEmissao.Value.Month <> docDate.Month Or docTable.DataEmissao.Value.Day <> docDate.Day) Then
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("O documento já foi comunicado para a AT. Documento NÃO Anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            End If
        ElseIf (docTable.SentAT) Then
            _modelContext.RollbackTransaction()
            MessageBox.Show("O documento já foi comunicado para a AT. Documento NÃO Anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Dim docFinalTable As Model.DocFinalCbTable = Nothing
        ' Only emission-type documents get a DOCFINAL_CB header here; otherwise docFinalTable
        ' stays Nothing and is passed that way to DocumentExportCancel.
        If (Model.DocumentoCbTable.TipoDocumentosEmissao.Contains(docTable.Tipo_Doc)) Then
            docFinalTable = New Model.DocFinalCbTable(_modelContext, Nothing, CodigoDoc)
            If Not docFinalTable.Refresh() Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao ler cabeçalho de documento final!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' The same AT rule is applied to the final document, which carries its own type and
            ' SentAT flag, so either header alone can block the cancellation.
            If (docFinalTable.Tipo_Doc = 19 Or docFinalTable.Tipo_Doc = 20 Or docFinalTable.Tipo_Doc = 21 Or docFinalTable.Tipo_Doc = 15 Or docFinalTable.Tipo_Doc = 7 _
                    Or docFinalTable.Tipo_Doc = 16 Or docFinalTable.Tipo_Doc = 8 Or docFinalTable.Tipo_Doc = 22 Or docFinalTable.Tipo_Doc = 9) Then
                If (docFinalTable.SentAT) Then
                    Dim finalDocDate As DateTime = docFinalTable.GetDate().GetValueOrDefault()
                    If (finalDocDate = Nothing) Then
                        _modelContext.RollbackTransaction()
                        MessageBox.Show("Erro ao obter data do servidor. Documento NÃO Anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                    If (docFinalTable.DataEmissao.Value.Year <> finalDocDate.Year _
                            Or docFinalTable.DataEmissao.Value.Month <> finalDocDate.Month Or docFinalTable.DataEmissao.Value.Day <> finalDocDate.Day) Then
                        _modelContext.RollbackTransaction()
                        MessageBox.Show("O documento já foi comunicado para a AT. Documento NÃO Anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                End If
            ElseIf (docFinalTable.SentAT) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("O documento já foi comunicado para a AT. Documento NÃO Anulado!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If

        '####################################################
        Dim cmd As SqlClient.SqlCommand
        Try
            Dim currentDate As String
            ' This builds an audit stamp of the form "user : dd/MM/yyyy - HH:mm" with zero
            ' padding, so day 5 at 9:07 gives "05" and "09:07".
            currentDate = Principal.lblUser.Text & " : " & _
                Date.Now.Date.Day.ToString.PadLeft(2, CChar("0")) & "/" & Date.Now.Date.Month.ToString.PadLeft(2, CChar("0")) & "/" & Date.Now.Date.Year.ToString & " - " & _
                Date.Now.Hour.ToString.PadLeft(2, CChar("0")) & ":" & Date.Now.Minute.ToString.PadLeft(2, CChar("0"))
            cmd = New SqlClient.SqlCommand
            With cmd
                .CommandType = CommandType.Text
                ' This sets status 'A' and appends the reason directly after any existing remarks,
                ' with no separator. ISNULL stops a NULL remark from turning the whole
                ' concatenation into NULL.
                .CommandText = "UPDATE DOCUMENTO_CB SET INVOICESTATUS = 'A', OBSERVACOES = ISNULL(OBSERVACOES,'') + @Motivo, Modificado = @Modificado WHERE CODIGO = @Codigo"
                .Parameters.AddWithValue("@Motivo", motivo)
                .Parameters.AddWithValue("@Modificado", currentDate)
                ' A Nothing code becomes an empty string, so the parameter always carries a value;
                ' an empty code matches no row.
                .Parameters.AddWithValue("@Codigo", If(CodigoDoc, String.Empty))
                ' Both statements run on the context's connection and transaction, so any rollback
                ' further down also undoes these header updates.
                .Connection = _modelContext.SqlConnection
                .Transaction = _modelContext.SqlTransaction
            End With
            cmd.ExecuteNonQuery()

            ' The same command and its three parameters are reused for DOCFINAL_CB. It runs for
            ' every document type and simply changes no row when no final header has this code.
            With cmd
                .CommandType = CommandType.Text
                .CommandText = "UPDATE DOCFINAL_CB SET INVOICESTATUS = 'A', OBSERVACOES = ISNULL(OBSERVACOES,'') + @Motivo, Modificado = @Modificado WHERE CODIGO = @Codigo"
                .Connection = _modelContext.SqlConnection
                .Transaction = _modelContext.SqlTransaction
            End With
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Any SQL error undoes the header changes before returning.
            _modelContext.RollbackTransaction()
            MessageBox.Show("Ocorreu ao anular documento." & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
        '####################################################

        If Me.Tipo_DocTextBox.Text = "14" And Me.EmitirCheckBox.Checked = True Then
            ' This branch applies only when the form shows type 14 with Emitir checked. The code
            ' must be numeric and must also convert to Int64; the conversion serves only as that
            ' check.
            If Not IsNumeric(codeNumeric) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao obter o ID do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                Try
                    Dim idDoc As Int64 = CLng(codeNumeric)
                Catch ex As Exception
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao obter o ID do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End Try
            End If
            Dim exception As Exception = Nothing

            stockTable = New Model.StockHeaderTable(Me._modelContext, Nothing, Nothing)
            stockTable.Init()

            ' The instance created by Init is replaced by the note loaded for docTable, and
            ' Nothing here means no stock entry note could be obtained.
            stockTable = stockTable.LoadNESFromDocument(docTable)
            If (IsNothing(stockTable)) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao obter Nota de Entrada de Stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' DeleteDocument has three outcomes: Nothing means an error and carries the exception,
            ' False means a refusal where exception may be Nothing (hence the fallback text), and
            ' True means success.
            Dim res As Boolean? = stockTable.DeleteDocument(Principal.lblUser.Text, exception)
            If (IsNothing(res)) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao apagar Nota de Entrada de Stock!" & ControlChars.CrLf & exception.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            ElseIf (Not res) Then
                _modelContext.RollbackTransaction()
                Dim tmp As String = String.Empty
                If (Not IsNothing(exception)) Then tmp = exception.Message Else tmp = "Não é possível apagar Nota de Entrada de Stock!"
                MessageBox.Show(tmp, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

        ElseIf Me.Tipo_DocTextBox.Text = "3" And (Me.ChkExecuting.Checked = True Or Me.ChkPronto.Checked = True) Then
            ' This branch applies to type 3 documents marked as executing or ready. It removes
            ' both the stock exit note and the requisition note, after the same ID check used for
            ' type 14.
            If Not IsNumeric(codeNumeric) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao obter o ID do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                Try
                    Dim idDoc As Int64 = CLng(codeNumeric)
                Catch ex As Exception
                    _modelContext.RollbackTransaction()
                    MessageBox.Show("Erro ao obter o ID do documento!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End Try
            End If
            Dim exception As Exception = Nothing

            nssTable = New Model.StockHeaderTable(Me._modelContext, Nothing, Nothing)
            nssTable.Init()

            ' The exit note is loaded from the reread header rather than from form fields.
            nssTable = nssTable.LoadNSSFromDocument(docTable)
            If (IsNothing(nssTable)) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao obter Nota de Saída de Stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' A Nothing result (failure) or False (refused) stops the cancellation.
            If (Not nssTable.DeleteDocument(Principal.lblUser.Text, exception).GetValueOrDefault()) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao apagar Nota de Saída de Stock!" & ControlChars.CrLf & exception.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            nrsTable = New Model.StockHeaderTable(Me._modelContext, Nothing, Nothing)
            nrsTable.Init()

            nrsTable = nrsTable.LoadNRSFromDocument(docTable)
            If (IsNothing(nrsTable)) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao obter Nota de Requisição de Stock!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' The requisition note is deleted only when it has an EntityId, and only a Nothing
            ' result stops the cancellation. Unlike the two notes above, a False result is
            ' accepted here.
            If (Not IsNothing(nrsTable.EntityId) AndAlso IsNothing(nrsTable.DeleteDocument(Principal.lblUser.Text, exception))) Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao apagar Nota de Requisição de Stock!" & ControlChars.CrLf & exception.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If
        Dim strReturnHtml As String = String.Empty
        ' The controller is built from the settings connection string and the current user, not
        ' from _modelContext.
        Dim documentController As DocumentosController = New DocumentosController(My.Settings.BrirobexConnectionString, Principal.lblUser.Text)
        ' This call receives both headers, with docFinalTable possibly Nothing, plus the reason.
        ' On failure it returns its error text through strReturnHtml, which is shown as is.
        If (Not documentController.DocumentExportCancel(docTable, False, docFinalTable, motivo, strReturnHtml)) Then
            _modelContext.RollbackTransaction()
            MessageBox.Show(strReturnHtml, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            ' If the commit fails, a rollback is still attempted before returning False.
            If Not _modelContext.CommitTransaction() Then 'S -> Commit
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao submeter transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If

        ' This commits again only if the context still reports an open transaction after the
        ' branch above.
        If _modelContext.IsInTransaction = True Then
            If Not _modelContext.CommitTransaction() Then
                _modelContext.RollbackTransaction()
                MessageBox.Show("Erro ao submeter transação!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If

        ' de-DE and fr-FR also get the Portuguese text. msg is not declared in this method, so any
        ' other setting leaves it at its earlier value.
        Select Case My.Settings.idioma

            Case "de-DE"
                msg = "Documento anulado com sucesso!"
            Case "fr-FR"
                msg = "Documento anulado com sucesso!"
            Case "en-EN"
                msg = "Document deleted successfully!"
            Case "pt-PT"
                msg = "Documento anulado com sucesso!"

        End Select

        MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Each loaded note is reported by its Code after the general message. stockTable is set
        ' only by the type 14 branch, and the other two only by the type 3 branch.
        If Not IsNothing(stockTable) Then
            MessageBox.Show("Nota de Stock: " & stockTable.Code & " anulada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        If Not IsNothing(nssTable) Then
            MessageBox.Show("Nota de Stock: " & nssTable.Code & " anulada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        If Not IsNothing(nrsTable) Then
            MessageBox.Show("Nota de Stock: " & nrsTable.Code & " anulada!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' This is reached only after the commit has succeeded and every message has been shown.
        Return True
    End Function

#End Region

End Class
