' When the checkbox is ticked, this looks for stock documents of type 'I' whose lines have the
' same product codes, line count and total quantity as the current document. It then keeps only
' those whose line quantities also match one by one, in order, and lists their codes in
' CmbExecutingIDocCode. The handler reads the current document through DocumentoCbTable and
' GetLines, runs one grouped SQL query on StockBody through _modelContext.ExecuteReader, and
' reloads each candidate to compare its lines. A read failure unticks the checkbox, hides the
' combo and shows a message. Finding no match only hides the combo.
Imports System.Drawing.Printing
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports Brirobex.Framework
Imports Brirobex.Model
Imports Brirobex.Tools
Imports Brirobex.Utils
Imports DevComponents.DotNetBar
Imports Brirobex.Enums
Imports Brirobex.UI.Forms

Imports System.Text.RegularExpressions


Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Controller"
#Region "DataMembers"
#End Region

#Region "Functions"
#Region "Event Handlers"
    Private Sub ChkExecuting_CheckedChanged(sender As Object, e As EventArgs) Handles ChkExecuting.CheckedChanged
        ' Unticking returns at once, so the combo keeps its last items and visibility.
        If Not ChkExecuting.Checked Then
            Return
        End If

        ' The empty entry at index 0 stands for no selection, and the count check at the end
        ' relies on it being there.
        CmbExecutingIDocCode.Items.Clear()
        CmbExecutingIDocCode.Items.Add(String.Empty)
        CmbExecutingIDocCode.SelectedIndex = 0

        Dim docId As String
        docId = GetCodigoAutoDocumento(CodigoTextBox2.Text)
        If Not IsNumeric(docId) Then
            ChkExecuting.Checked = False
            CmbExecutingIDocCode.Visible = False

            BrirobexComponents.MessageBox.Show("Erro ao obter o ID do documento!",
                            Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Dim docIdValue As Long = 0
        ' IsNumeric can accept text that CLng still cannot convert, such as a number beyond the
        ' Long range. This catch handles that case the same way as a non-numeric ID.
        Try
            docIdValue = CLng(docId)
        Catch ex As Exception
            ChkExecuting.Checked = False
            CmbExecutingIDocCode.Visible = False

            BrirobexComponents.MessageBox.Show("Erro ao obter o ID do documento!",
                            Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End Try

        'Ler Documento
        Dim doc = New DocumentoCbTable(_modelContext, docIdValue, Nothing)
        If Not doc.Refresh() Then
            ChkExecuting.Checked = False
            CmbExecutingIDocCode.Visible = False

            BrirobexComponents.MessageBox.Show("Erro ao ler documento!",
                            Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        'Ler linhas de documento
        Dim docLns = doc.GetLines()
        If IsNothing(docLns) Then
            ChkExecuting.Checked = False
            CmbExecutingIDocCode.Visible = False

            BrirobexComponents.MessageBox.Show("Erro ao ler linhas de documento!",
                            Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        'Preparar SQL
        Dim listProd As New List(Of String)
        Dim totalLines As Integer = 0
        Dim totalQtds As Decimal = 0
        Dim lineQtds As New List(Of Decimal)
        ' Example: lines A (qty 2) and B (qty 3) give inProds 'A','B', totalLines 2, totalQtds 5
        ' and lineQtds [2,3]. lineQtds keeps the lines in read order for the comparison by
        ' position further down.
        For Each line In docLns.Values
            ' Apostrophes are doubled so that each code stays a single SQL string literal, for
            ' example O'Neil becomes 'O''Neil'.
            listProd.Add("'" & Replace(line.Cod_Prod, "'", "''") & "'")

            totalLines += 1
            totalQtds += line.Quantidade
            lineQtds.Add(line.Quantidade.Value)
        Next

        ' A document with no lines would make an empty IN list, so the lookup stops here with no
        ' message and the checkbox left ticked.
        If listProd.Count = 0 Then
            CmbExecutingIDocCode.Visible = False
            Return
        End If

        Dim inProds As String = String.Join(",", listProd.ToArray())
        inProds = inProds.Trim()

        Dim sql = String.Empty
        sql += "SELECT" & vbCrLf
        sql += "    d.DocID," & vbCrLf
        sql += "    d.DocCode," & vbCrLf
        sql += "    COUNT(d.ProductCode) AS Lines," & vbCrLf
        sql += "    SUM(d.Quantity) AS Quantities" & vbCrLf
        sql += "FROM" & vbCrLf
        sql += "(" & vbCrLf
        sql += "    SELECT" & vbCrLf
        sql += "        sb.DocID," & vbCrLf
        sql += "        sb.DocCode," & vbCrLf
        sql += "        sb.Type," & vbCrLf
        sql += "        sb.IsActive," & vbCrLf
        sql += "        sb.IsDeleted," & vbCrLf
        sql += "        sb.IsArchived," & vbCrLf
        sql += "        sb.ProductCode," & vbCrLf
        sql += "        sb.Quantity" & vbCrLf
        sql += "    FROM StockBody sb" & vbCrLf
        sql += "    WHERE" & vbCrLf
        sql += "        sb.Type = 'I' AND" & vbCrLf
        sql += "        sb.IsActive = 1 AND" & vbCrLf
        sql += "        sb.IsDeleted = 0 AND" & vbCrLf
        sql += "        sb.IsArchived = 0 AND" & vbCrLf
        sql += "        sb.ProductCode IN (" & inProds & ")" & vbCrLf
        sql += ") d" & vbCrLf
        sql += "GROUP BY" & vbCrLf
        sql += "    d.DocID, d.DocCode" & vbCrLf
        ' A candidate passes only if it has as many rows with these products as the current
        ' document has lines, and the same quantity sum. Example: 2 rows summing to 5 for the A/B
        ' case above.
        sql += "HAVING" & vbCrLf
        sql += "    COUNT(d.ProductCode) = " & totalLines & " AND" & vbCrLf
        ' ToString follows the current culture, which may use a comma as the decimal separator.
        ' SQL needs a dot, so 12,5 becomes 12.5.
        sql += "    SUM(d.Quantity) = " & totalQtds.ToString.Replace(",", ".") & vbCrLf
        sql += "ORDER BY" & vbCrLf
        sql += "    d.DocID DESC" & vbCrLf

        Dim readOk As Boolean = False
        Dim dt As DataTable = _modelContext.ExecuteReader(sql, Nothing, readOk)
        If Not readOk Then
            ChkExecuting.Checked = False
            CmbExecutingIDocCode.Visible = False

            BrirobexComponents.MessageBox.Show("Erro ao obter Faturas de Fornecedor!",
                            Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        ElseIf dt.Rows.Count = 0 Then
            CmbExecutingIDocCode.Visible = False
            Return
        End If

        ' Obter linhas de Faturas de Fornecedor
        Dim dicDocsLns As New Dictionary(Of String, List(Of DocumentoLnTable))
        For Each row As DataRow In dt.Rows
            ' Each candidate is reloaded to get its own lines. One failed read aborts the whole
            ' lookup, and any candidates already collected are discarded.
            Dim doc2 = New DocumentoCbTable(_modelContext, row("DocID"), Nothing)
            If Not doc2.Refresh() Then
                ChkExecuting.Checked = False
                CmbExecutingIDocCode.Visible = False

                BrirobexComponents.MessageBox.Show("Erro ao ler Fatura de Fornecedor!",
                                Application.ProductName,
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            'Ler linhas de documento
            Dim docLns2 = doc2.GetLines()
            If IsNothing(docLns2) Then
                ChkExecuting.Checked = False
                CmbExecutingIDocCode.Visible = False

                BrirobexComponents.MessageBox.Show("Erro ao ler linhas de Fatura de Fornecedor!",
                                Application.ProductName,
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            ' Dictionary.Add throws if two candidates share the same EntityId2. That key is also
            ' the text later shown in the combo.
            dicDocsLns.Add(doc2.EntityId2, New List(Of DocumentoLnTable)(docLns2.Values))
        Next

        ' Itrar por linhas de Fatura de Fornecedor
        Dim allEquals As Boolean
        Dim listInvDocIdEquals As New List(Of String)()
        For Each docLns2 In dicDocsLns
            allEquals = True

            ' Only quantities are compared, position by position. Example: current [2,3] keeps a
            ' candidate with [2,3] but drops one with [3,2], even though both pass the SQL totals.
            If docLns2.Value.Count() <> lineQtds.Count() Then
                allEquals = False
            Else
                For i = 0 To (docLns2.Value.Count() - 1) Step 1
                    If docLns2.Value(i).Quantidade <> lineQtds(i) Then
                        allEquals = False
                        Exit For
                    End If
                Next
            End If

            If allEquals Then
                listInvDocIdEquals.Add(docLns2.Key)
            End If
        Next

        For Each invDocId In listInvDocIdEquals
            CmbExecutingIDocCode.Items.Add(invDocId)
        Next

        ' A count below 2 means only the blank entry was added, so no invoice matched.
        If CmbExecutingIDocCode.Items.Count() < 2 Then
            CmbExecutingIDocCode.Visible = False
            Return
        End If

        ' The combo is shown with the blank entry still selected, so the user has to pick a match.
        CmbExecutingIDocCode.Visible = True
    End Sub
#End Region
#End Region
#End Region
End Class
