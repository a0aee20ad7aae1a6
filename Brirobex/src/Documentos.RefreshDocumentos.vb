Imports Brirobex.Funcoes_Partilhadas
Imports Brirobex.Funcoes_Chamadas_SQL
Imports System
Imports DevComponents.DotNetBar
Imports System.Threading.Thread
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports QRCoder
Imports BrirobexComponents
Imports System.Drawing.Printing
Imports Microsoft
Imports System.Web.Services
Imports Microsoft.VisualBasic
Imports System.Web.Services.Protocols
Imports NorriTix
Imports TorviDex
Imports RenmeVo
Imports FastReport


Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refresh handler for the document list. A non-empty search text runs the search queries
    ''' chosen by the checked menu items. Otherwise the list is filled by the status selected in
    ''' TDocs. In both modes, "+" in cboAnos1 or cboMeses1 means that field is not restricted.
    ''' Unless an exception escapes, the handler then records the current row and calls
    ''' DocumentExportListDataTableUpdate.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' The log line is written before any query runs, so it appears even when the reload fails.
        ' The catch in the Normal year-and-month branch uses the same user, date, time and
        ' form-caption format.
        Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & "Refresh Documentos")
        ' Removing the filter first means that any Requisicao filter left on
        ' DOCUMENTO_CBBindingSource by an earlier refresh stops hiding rows before anything new is
        ' loaded. This matters even when no query runs. With search text typed but no search item
        ' checked, or with a type code that matches no Case, the grid then shows every row already
        ' in DOCUMENTO_CB instead of the subset the old filter kept.
        DOCUMENTO_CBBindingSource.RemoveFilter()
        ' Any non-empty text counts as a search, including text made only of spaces. Those spaces
        ' end up inside the pattern, for example "% %".
        If txtPesquisa.Text <> "" Then
            ' The search-field checks are separate If blocks, not ElseIf. If more than one menu
            ' item is checked, each one's query runs in turn, in the order written. This branch
            ' always uses the _For queries and never looks at lblTipoDoc.Text.
            If FacturaFornecedorToolStripMenuItem.Checked Then
                ' The Catch logs and reports every failure in this branch, whether it is a bad
                ' year text or a query error. The grid then shows whatever it held before.
                Try
                    ' The four branches cover every combination of "+" and a chosen value in the
                    ' two combos. A "+" in both means no date restriction.
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' The text is wrapped in % on both sides, so a LIKE comparison matches it
                        ' anywhere in the field. For example, "12" becomes "%12%".
                        DOCUMENTO_CBTableAdapter.PesquisaCodDoc_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc)
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        ' The month is the combo's SelectedIndex, not its text, so the order of
                        ' the items in cboMeses1 decides the number sent. For example,
                        ' SelectedIndex 5 goes through ToString to "5" and CInt back to 5. If the
                        ' text is not "+" but no item is selected, for instance when text is typed
                        ' in by hand, SelectedIndex is -1 and -1 is sent as the month.
                        DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        ' The year is CInt of the combo text. A text of digits becomes that
                        ' number, and any other text that is not "+" throws InvalidCastException
                        ' before the query runs. The Catch below logs and reports it, and the grid
                        ' keeps its earlier rows.
                        DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' Both the year (from the text) and the month (from the SelectedIndex) are
                        ' passed. If either conversion fails, the same Catch applies.
                        DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                    End If
                Catch ex As Exception
                    ' The failure line reuses the prefix of the refresh log line (user, date, time
                    ' and form caption) but ends with the exception message instead of an action
                    ' text. The two entries written by one click therefore share user and caption,
                    ' which is how a failed search can be matched to the refresh that started it.
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & ex.Message)
                    ' The message box comes after the log write, so the log keeps the error even
                    ' if the box is dismissed at once. MsgBox blocks until it is closed. The other
                    ' checked search fields, the row index and the export update run only after
                    ' that, and they do run, because the exception stops at this Catch.
                    MsgBox(ex.Message)
                End Try
            End If
            ' In the document-code search, the type dispatch only happens when a year or month is
            ' chosen. Without either, one query serves all types.
            If CódigoDaFacturaToolStripMenuItem1.Checked Then
                ' As with the supplier-invoice branch, failures here are logged and reported.
                Try
                    ' Each And evaluates both of its comparisons, which costs nothing here because
                    ' they are plain text tests. For any pair of combo texts exactly one of the
                    ' four tests holds, so one branch is always entered. For example, year "+"
                    ' with a month item chosen passes only the second test, and a year of digits
                    ' with month "+" passes only the third.
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' With no year and no month, the same PesquisaCodDoc query runs for every
                        ' document type. The split between plain and _For queries only happens
                        ' once a year or month is chosen.
                        DOCUMENTO_CBTableAdapter.PesquisaCodDoc(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc)
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        ' This Select dispatches on lblTipoDoc.Text, but the query filters on
                        ' TpDoc, so the label picks which query runs and TpDoc supplies the type
                        ' value. Codes 1 to 13, 15, 19, 23, 33 and 34 use the plain query. Codes
                        ' 14, 16 to 18, 20 to 22, 24 and 25 use the _For variant. Any other code
                        ' matches no Case, so no query runs and DOCUMENTO_CB keeps the rows it
                        ' already held, with no error and no log entry.
                        Select Case lblTipoDoc.Text
                            ' Select Case compares the whole label text, so the label must hold
                            ' exactly "1". A text such as "01" or "1 " matches no Case and reaches
                            ' End Select without a query. Case "1" also does not catch "10" to
                            ' "13", which have lines of their own further down.
                            Case "1"
                                ' With "45" typed and the fourth month item selected, this call
                                ' receives "%45%", TpDoc and 3, because SelectedIndex counts from
                                ' 0. The pattern is built from the whole typed text with nothing
                                ' escaped, so if the query compares with LIKE, a typed % or _ also
                                ' acts as a wildcard.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "2"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "3"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "4"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "5"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "6"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "7"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "8"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "9"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "10"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "11"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "12"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            ' The plain group runs from 1 to 13 without a break and then skips 14,
                            ' which sits in the _For group below. Moving a code from one group to
                            ' the other means editing this Select together with the year and
                            ' year-and-month Selects of this search, and the matching Selects in
                            ' the customer-code, customer-name and fill branches.
                            Case "13"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "15"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "19"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "23"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "33"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            ' 34 is the highest code that any Select in this handler lists. A
                            ' label of 0, of 26 to 32, or above 34 gets no month search here. The
                            ' same label does load rows through PesquisaCodDoc when both combos
                            ' are "+", so such a type can be searched only with no year and no
                            ' month chosen.
                            Case "34"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            ' From here on the codes use PesquisaCodDocMesX_For instead of
                            ' PesquisaCodDocMesX. A new type code has to be added under one group
                            ' or the other, or the month search silently does nothing for it.
                            Case "14"
                                ' The _For call takes the same four arguments in the same order as
                                ' PesquisaCodDocMesX, and only the query differs. With code "14",
                                ' "X" typed and the eighth month item selected, it receives "%X%",
                                ' TpDoc and 7.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "16"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "17"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "18"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "20"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "21"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "22"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "24"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "25"
                                ' 25 is the last _For code in this Select. After this call,
                                ' control passes End Select and skips the remaining ElseIf tests,
                                ' so at most one document-code query runs per click of Refresh.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        ' This is the same type split as the month-only Select, but with
                        ' PesquisaCodDocAnoX. A code missing from this list loads nothing when
                        ' only a year is chosen.
                        Select Case lblTipoDoc.Text
                            ' CInt is evaluated inside each Case, not once before the Select, so
                            ' with an unlisted type code the year text is never converted. A bad
                            ' year text combined with such a code therefore raises no error and
                            ' writes nothing to the log, and the table just keeps its rows.
                            Case "1"
                                ' CInt on a String raises InvalidCastException for text that does
                                ' not parse as a number. An empty year text is not "+", so it
                                ' reaches this branch, and CInt("") throws on this line before the
                                ' query is called. The Catch at the end of this block then logs
                                ' and shows the message.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "2"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "3"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "4"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "5"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "6"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "7"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "8"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "9"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "10"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "11"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "12"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "13"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "15"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "19"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "23"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "33"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "34"
                                ' For code "34" with a year text of digits, for instance "9", the
                                ' query receives the %-wrapped text, TpDoc and the Integer 9. That
                                ' is the same argument position the month search uses for the
                                ' month index.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            ' These codes switch to the _For year query. The list must stay the
                            ' same as in the month and year-and-month Selects, or a type behaves
                            ' differently depending on which combos are set.
                            Case "14"
                                ' The _For year query takes the Integer year in the same fourth
                                ' position as the plain one. Only the Case list decides which of
                                ' the two runs, because nothing in the arguments tells a code of
                                ' this group from a code of the plain group.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "16"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "17"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "18"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "20"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "21"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "22"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "24"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "25"
                                ' After the last _For year case, End Select ends this ElseIf, and
                                ' control reaches the End Try without touching the year-and-month
                                ' branch.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' Year and month together use PesquisaCodDocAnoMesX, with the year
                        ' converted first and then the month index. An unmatched code leaves the
                        ' table unchanged.
                        Select Case lblTipoDoc.Text
                            ' Arguments are evaluated left to right, so CInt(cboAnos1.Text) runs
                            ' before SelectedIndex is read. When the year text cannot be
                            ' converted, the exception comes before any query is sent, and the
                            ' Catch handles it as it does in the year-only branch.
                            Case "1"
                                ' With a year text of "5" and the third month item selected, this
                                ' call receives the pattern, TpDoc, 5 and 2. The year and the
                                ' month come from different properties of their combos: the year
                                ' from the text, the month from the selected position.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "2"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "3"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "4"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "5"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "6"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "7"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "8"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "9"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "10"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "11"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "12"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "13"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "15"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "19"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "23"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "33"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "34"
                                ' 34 closes the plain year-and-month list. All three
                                ' date-restricted Selects of the document-code search hold the
                                ' same codes, so a type is served by the same family of queries
                                ' whichever combination of combos is set.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            ' These codes use the _For year-and-month query, the same split as
                            ' above.
                            Case "14"
                                ' The year-and-month _For call mirrors the plain one argument for
                                ' argument. For code "14", a year text of "5" and the first month
                                ' item, it receives the pattern, TpDoc, 5 and 0.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "16"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "17"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "18"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "20"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "21"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "22"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "24"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "25"
                                ' This is the last query line of the document-code search. Whether
                                ' a query ran or nothing matched, control goes on to the
                                ' customer-code check, which is tested on its own.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX_For(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                        End Select
                    End If
                Catch ex As Exception
                    ' A conversion failure and a database failure both end in this one Catch, so
                    ' the logged message is the only record of which one it was. Nothing about the
                    ' chosen year, month or type code is written with it.
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & ex.Message)
                    ' After this box is closed, control continues with the customer-code check.
                    ' With more than one search item checked, one failing search does not cancel
                    ' the rest.
                    MsgBox(ex.Message)
                End Try
            End If
            ' The customer-code search follows the same pattern as the document-code search. There
            ' is one query with no type dispatch when both combos are "+", and a type split once a
            ' year or month is set.
            If CódigoClienteToolStripMenuItem1.Checked Then
                ' Conversion and query failures here are logged and reported.
                Try
                    ' The combo texts are read again for this field instead of reusing a result
                    ' from the document-code search. Nothing in the handler changes them between
                    ' the fields, so every checked search field sees the same year and month.
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' PesquisaCodCliente runs for every type when neither year nor month is
                        ' chosen.
                        DOCUMENTO_CBTableAdapter.PesquisaCodCliente(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc)
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        ' Month only: the plain PesquisaCodClienteMesX serves codes 1 to 13, 15,
                        ' 19, 23, 33 and 34, and other codes fall through to the _FOR group below
                        ' or to nothing.
                        Select Case lblTipoDoc.Text
                            ' This Select holds the same codes as the document-code search. A type
                            ' code added to one search but not to this one would behave
                            ' differently depending on which menu item is checked.
                            Case "1"
                                ' With "AB" typed and the sixth month item selected, the call
                                ' receives "%AB%", TpDoc and 5. When the month text is not "+" but
                                ' nothing is selected, -1 is sent here, as in the other month
                                ' searches.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "2"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "3"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "4"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "5"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "6"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "7"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "8"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "9"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "10"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "11"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "12"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "13"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "15"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "19"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "23"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "33"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "34"
                                ' As in the document-code search, 34 is the top plain code here. A
                                ' label beyond it, or from 26 to 32, loads nothing when only a
                                ' month is chosen.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            ' These codes use PesquisaCodClienteMesX_FOR.
                            Case "14"
                                ' The suffix is written _FOR in capitals here, while the
                                ' document-code search writes _For. Visual Basic identifiers are
                                ' not case-sensitive, so the case of the spelling makes no
                                ' difference to which table-adapter member is called.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "16"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "17"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "18"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "20"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "21"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "22"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "24"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "25"
                                ' After this last _FOR case, End Select closes the month-only
                                ' branch, and the customer-code search has run at most one query.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        ' Year only: the same type lists select between PesquisaCodClienteAnoX and
                        ' its _FOR form. A code in neither list runs no query.
                        Select Case lblTipoDoc.Text
                            ' As in the document-code search, the year text is converted only
                            ' inside a matching Case. An unlisted type code with a non-numeric
                            ' year text neither throws nor loads anything.
                            Case "1"
                                ' For code "1" and a year text of "3", the call receives the
                                ' %-wrapped text, TpDoc and the Integer 3. A year text of "+"
                                ' never reaches this line, because the branch test excludes it.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "2"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "3"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "4"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "5"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "6"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "7"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "8"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "9"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "10"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "11"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "12"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "13"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "15"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "19"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "23"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "33"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "34"
                                ' Code 34 closes the plain customer-code year list, with the same
                                ' codes as the month list above it.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            ' These codes use PesquisaCodClienteAnoX_FOR.
                            Case "14"
                                ' The _FOR year call for the customer code takes the same three
                                ' values after the table as the plain call, with the year already
                                ' converted to an Integer.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "16"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "17"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "18"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "20"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "21"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "22"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "24"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "25"
                                ' After the last _FOR year case, control leaves through End Select
                                ' and End If to the end of the Try without raising anything.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' Year and month for the customer code: an invalid year text throws before
                        ' the query, and the Catch logs and reports it.
                        Select Case lblTipoDoc.Text
                            ' The year text is converted before the month index is read, because
                            ' arguments are evaluated left to right. After a failed conversion the
                            ' month is never looked at.
                            Case "1"
                                ' With a year text of "8" and the twelfth month item selected,
                                ' this call receives the pattern, TpDoc, 8 and 11.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "2"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "3"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "4"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "5"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "6"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "7"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "8"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "9"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "10"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "11"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "12"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "13"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "15"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "19"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "23"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "33"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "34"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            ' These codes use PesquisaCodClienteAnoMesX_FOR.
                            Case "14"
                                ' For code "14", the year-and-month _FOR query gets the same four
                                ' values the plain query would get. Only the Case list routes
                                ' codes between the two.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "16"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "17"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "18"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "20"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "21"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "22"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "24"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "25"
                                ' This is the last query line of the customer-code search. Whether
                                ' it ran or not, the next statement reached is the End Try, and
                                ' then the customer-name check.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                        End Select
                    End If
                Catch ex As Exception
                    ' The customer-code failure line has the same form as the other search
                    ' failures. It holds only the message, so a log reader cannot tell from it
                    ' which search field failed.
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & ex.Message)
                    ' The box shows the same message that was just logged. Control then goes on to
                    ' the customer-name check.
                    MsgBox(ex.Message)
                End Try
            End If
            ' The customer-name search has the same structure and the same type lists as the
            ' customer-code search.
            If NomeClienteToolStripMenuItem1.Checked Then
                ' Failures in the name search are also logged and reported.
                Try
                    ' With both combos at "+", one PesquisaNomeCliente call runs for any type
                    ' code, including codes the Selects below do not list, just as in the code
                    ' searches.
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' PesquisaNomeCliente runs for every type when both combos are "+".
                        DOCUMENTO_CBTableAdapter.PesquisaNomeCliente(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc)
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        ' Month only: the type code picks between PesquisaNomeClienteMesX and its
                        ' _FOR form, and an unlisted code loads nothing.
                        Select Case lblTipoDoc.Text
                            ' The whole typed text, spaces included, goes into the pattern. If the
                            ' query compares with LIKE, two typed words therefore match only where
                            ' they appear with exactly that spacing between them.
                            Case "1"
                                ' With "ab" typed and the second month item selected, the call
                                ' receives "%ab%", TpDoc and 1.
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "2"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "3"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "4"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "5"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "6"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "7"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "8"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "9"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "10"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "11"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "12"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "13"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "15"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "19"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "23"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "33"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "34"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            ' These codes use PesquisaNomeClienteMesX_FOR.
                            Case "14"
                                ' As in the customer-code search, the _FOR suffix is in capitals,
                                ' and the call takes the pattern, TpDoc and the month index in the
                                ' same order as the plain call.
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "16"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "17"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "18"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "20"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "21"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "22"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "24"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                            Case "25"
                                ' After this last _FOR case the month-only branch ends, and
                                ' nothing else in the name search runs.
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, cboMeses1.SelectedIndex)
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        ' Year only for the name search: a non-numeric year text throws
                        ' InvalidCastException, which is caught, logged and reported.
                        Select Case lblTipoDoc.Text
                            ' The year conversion happens inside each Case. A label that matches
                            ' none of them leaves a non-numeric year text unconverted and the
                            ' table unchanged.
                            Case "1"
                                ' For code "1" with a year text of "4", the call receives the
                                ' %-wrapped text, TpDoc and 4.
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "2"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "3"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "4"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "5"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "6"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "7"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "8"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "9"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "10"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "11"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "12"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "13"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "15"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "19"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "23"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "33"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "34"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            ' These codes use PesquisaNomeClienteAnoX_FOR.
                            Case "14"
                                ' The _FOR year call takes the Integer year in the fourth
                                ' position, like the plain call above.
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "16"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "17"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "18"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "20"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "21"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "22"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "24"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                            Case "25"
                                ' This is the last _FOR year case of the name search. Control then
                                ' goes past the year-and-month branch to the End Try.
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text))
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' Year and month for the name search, with the same type split.
                        Select Case lblTipoDoc.Text
                            ' In each call below, the year is converted first and the month index
                            ' is read after it, so a failed conversion stops the call before the
                            ' month matters.
                            Case "1"
                                ' With a year text of "6" and the fifth month item selected, the
                                ' call receives the pattern, TpDoc, 6 and 4.
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "2"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "3"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "4"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "5"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "6"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "7"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "8"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "9"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "10"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "11"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "12"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "13"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "15"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "19"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "23"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "33"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "34"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            ' These codes use PesquisaNomeClienteAnoMesX_FOR.
                            Case "14"
                                ' The _FOR year-and-month call for the name search takes the same
                                ' four values as the plain call.
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "16"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "17"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "18"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "20"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "21"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "22"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "24"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "25"
                                ' This is the last query of the search-text branch. After it, only
                                ' the Requisição filter can still change what the grid shows.
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, "%" & txtPesquisa.Text & "%", TpDoc, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                        End Select
                    End If
                Catch ex As Exception
                    ' Name-search failures are logged in the same form as the other searches, and
                    ' the message is all that identifies the failure.
                    Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & ex.Message)
                    ' After the box closes, the Requisição check still runs if that item is
                    ' checked, and then the row index and the export update follow.
                    MsgBox(ex.Message)
                End Try
            End If
            If DataDeEmissaoToolStripMenuItem1.Checked Then
            End If
            ' This branch does not reload anything. It only narrows what the previous load put
            ' into DOCUMENTO_CB, so the result is limited to that load's type, year, month and
            ' status. The year and month combos are not applied again here.
            If RequisiçãoToolStripMenuItem.Checked Then
                ' The empty Catch covers an invalid filter expression built from the typed text.
                Try
                    ' This sets a row filter on the rows already loaded rather than querying the
                    ' database. The expression puts the typed text inside single quotes, with any
                    ' quote in the text doubled. A wildcard character in the middle of it makes the
                    ' expression invalid and throws, and the empty Catch below swallows that.
                    ' Tipo_Doc is compared as text against TpDoc. The filter stays on
                    ' DOCUMENTO_CBBindingSource after the handler returns, until the next refresh
                    ' removes it.
                    DOCUMENTO_CBBindingSource.Filter = "Requisicao like '%" & txtPesquisa.Text.Replace("'", "''") & "%' and Tipo_Doc = '" & TpDoc & "'"
                Catch
                End Try
            End If
        Else
            ' The list mode is read from the TDocs caption. It accepts the Portuguese and the
            ' English label for each mode, so both texts must stay in step with the control's
            ' captions. Any other text matches no Case, and nothing is loaded.
            Select Case TDocs.Text
                ' Normal status uses the _N queries. Unlike the search branches, the fill queries
                ' get lblTipoDoc.Text as the type argument, not TpDoc.
                Case "Normal"
                    ' Only the year-and-month branch below is inside a Try. In the other branches,
                    ' a failing conversion or query propagates out of this handler, and the row
                    ' index and export update at the end do not run.
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' With both combos "+", FillByTipoDoc_N runs for every type code,
                        ' including codes that no Select below lists.
                        DOCUMENTO_CBTableAdapter.FillByTipoDoc_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text)
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        ' Month only for Normal status: codes 1 to 13, 15, 19, 23, 33 and 34 use
                        ' FillByMesX_N, and an unlisted code leaves the table as it was.
                        ' SelectedIndex is -1 when nothing is selected, and -1 is then sent as the
                        ' month.
                        Select Case lblTipoDoc.Text
                            ' The same label picks the Case and is passed as the argument, so a
                            ' Case here always sends its own code. Case "1" always sends "1".
                            Case "1"
                                ' With label "7" and the tenth month item selected, the call is
                                ' FillByMesX_N with "7" and 9. The type goes in as the label's
                                ' text, with no conversion in this handler.
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "2"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "3"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "4"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "5"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "6"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "7"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "8"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "9"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "10"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "11"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "12"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "13"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "15"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "19"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "23"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "33"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "34"
                                ' Code 34 is the last code that FillByMesX_N serves. Labels 26 to
                                ' 32 and above 34 reach End Select with no fill, so the grid keeps
                                ' whatever the last load put there.
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            ' These codes use FillByMesX_N_FOR.
                            Case "14"
                                ' For label "14" and the first month item, FillByMesX_N_FOR
                                ' receives "14" and 0.
                                DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "16"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "17"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "18"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "20"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "21"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "22"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "24"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "25"
                                ' After the last _FOR case the month-only branch ends, and control
                                ' goes straight to the row-index check at the end of the handler.
                                DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        ' Year only for Normal status: CInt of a non-numeric year text throws, and
                        ' because there is no Try here it propagates out of the handler.
                        Select Case lblTipoDoc.Text
                            ' Only a matching Case evaluates CInt, so an unlisted label with a
                            ' non-numeric year text neither throws nor loads. A listed label with
                            ' such a text throws at the conversion, before the fill is called.
                            Case "1"
                                ' With label "1" and year text "2", FillByAnoX_N receives "1" and
                                ' the Integer 2. An empty year text, which is not "+", throws here
                                ' instead.
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "2"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "3"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "4"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "5"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "6"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "7"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "8"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "9"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "10"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "11"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "12"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "13"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "15"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "19"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "23"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "33"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "34"
                                ' With label "34" and a year text of digits, FillByAnoX_N receives
                                ' "34" and the converted Integer, in the same positions as for
                                ' every plain code.
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            ' These codes use FillByAnoX_N_FOR.
                            Case "14"
                                ' For label "14", FillByAnoX_N_FOR receives "14" and the year as
                                ' an Integer.
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "16"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "17"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "18"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "20"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "21"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "22"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "24"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "25"
                                ' After the last _FOR case, End Select ends the year-only branch
                                ' and control goes to the end of the Normal Case.
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' This fill branch logs its failure. The exception
                        ' message is written in the same format as the refresh log line, and the
                        ' handler then goes on to the row index and export update.
                        Try
                            ' Year and month for Normal status: the same type split, using
                            ' FillByAno_e_Mes_N and its _FOR form.
                            Select Case lblTipoDoc.Text
                                ' In each call, CInt is evaluated before SelectedIndex, so a
                                ' non-numeric year text throws before the month is read. An
                                ' unlisted label skips both, and the Catch is never reached.
                                Case "1"
                                    ' With label "1", a year text of "3" and the second month
                                    ' item, FillByAno_e_Mes_N receives "1", 3 and 1.
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "2"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "3"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "4"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "5"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "6"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "7"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "8"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "9"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "10"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "11"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "12"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "13"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "15"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "19"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "23"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "33"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "34"
                                    ' 34 is the last code that FillByAno_e_Mes_N serves. Codes it
                                    ' skips load nothing here and leave no entry in the log,
                                    ' because no exception occurs.
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                ' These codes use FillByAno_e_Mes_N_FOR.
                                Case "14"
                                    ' For label "14", a year text of "3" and the second month
                                    ' item, FillByAno_e_Mes_N_FOR receives "14", 3 and 1.
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "16"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "17"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "18"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "20"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "21"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "22"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "24"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "25"
                                    ' After the last _FOR case, End Select ends the Select inside
                                    ' the Try, and without an exception the Catch is skipped.
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            End Select
                        Catch ex As Exception
                            ' Only the exception message is logged, not the type, year or month
                            ' that caused it.
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & ex.Message)
                        End Try
                    End If

                Case "Todos", "All"
                    ' As in Normal, only the year-and-month branch is wrapped in a Try. The
                    ' month-only and year-only branches let exceptions leave the handler.
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' FillByTipoDoc runs for every type code when neither year nor month is
                        ' set.
                        DOCUMENTO_CBTableAdapter.FillByTipoDoc(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text)
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        ' Month only for all statuses: an unlisted code runs no fill and the
                        ' previous rows stay.
                        Select Case lblTipoDoc.Text
                            ' The all-status month list holds the same codes as the Normal-status
                            ' one. Only the query family differs: FillByMesX here instead of
                            ' FillByMesX_N.
                            Case "1"
                                ' With label "1" and the third month item, FillByMesX receives "1"
                                ' and 2. With a month text other than "+" and nothing selected, it
                                ' receives -1.
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "2"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "3"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "4"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "5"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "6"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "7"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "8"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "9"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "10"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "11"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "12"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "13"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "15"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "19"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "23"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "33"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "34"
                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            ' These codes use FillByMesX_FOR.
                            Case "14"
                                ' For label "14" and the sixth month item, FillByMesX_FOR receives
                                ' "14" and 5.
                                DOCUMENTO_CBTableAdapter.FillByMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "16"
                                DOCUMENTO_CBTableAdapter.FillByMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "17"
                                DOCUMENTO_CBTableAdapter.FillByMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "18"
                                DOCUMENTO_CBTableAdapter.FillByMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "20"
                                DOCUMENTO_CBTableAdapter.FillByMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "21"
                                DOCUMENTO_CBTableAdapter.FillByMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "22"
                                DOCUMENTO_CBTableAdapter.FillByMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "24"
                                DOCUMENTO_CBTableAdapter.FillByMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "25"
                                ' After the last _FOR case, control leaves the month-only branch
                                ' of the all-status Case.
                                DOCUMENTO_CBTableAdapter.FillByMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        ' Year only for all statuses: the year text must convert with CInt or the
                        ' exception escapes this handler.
                        Select Case lblTipoDoc.Text
                            ' As in the Normal Case, CInt runs only inside a matching Case, so the
                            ' year text is checked only for the listed codes.
                            Case "1"
                                ' With label "1" and year text "9", FillByAnoX receives "1" and
                                ' the Integer 9.
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "2"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "3"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "4"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "5"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "6"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "7"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "8"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "9"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "10"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "11"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "12"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "13"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "15"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "19"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "23"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "33"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "34"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            ' These codes use FillByAnoX_FOR.
                            Case "14"
                                ' For label "14", FillByAnoX_FOR receives "14" and the converted
                                ' year.
                                DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "16"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "17"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "18"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "20"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "21"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "22"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "24"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "25"
                                ' This is the last _FOR case of the year-only branch. Control then
                                ' goes to the end of the all-status Case.
                                DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' As in the Normal branch, this Catch logs a failure with both year and
                        ' month set.
                        Try
                            ' Year and month for all statuses: FillByAno_e_Mes serves the plain
                            ' codes.
                            Select Case lblTipoDoc.Text
                                ' For each matching code, the year text is converted before the
                                ' month index is read, so a conversion failure is caught below
                                ' before the fill is sent.
                                Case "1"
                                    ' With label "1", year text "4" and the seventh month item,
                                    ' FillByAno_e_Mes receives "1", 4 and 6.
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "2"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "3"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "4"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "5"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "6"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "7"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "8"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "9"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "10"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "11"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "12"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "13"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "15"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "19"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "23"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "33"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "34"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                ' These codes use FillByAno_e_Mes_FOR.
                                Case "14"
                                    ' For label "14", year text "4" and the seventh month item,
                                    ' FillByAno_e_Mes_FOR receives "14", 4 and 6.
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "16"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "17"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "18"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "20"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "21"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "22"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "24"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "25"
                                    ' This is the last _FOR case. Without an exception, control
                                    ' skips the Catch and ends the all-status Case.
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            End Select
                        Catch ex As Exception
                            ' Only the log records this failure. Unlike the search branches, no
                            ' message box is shown, so the user sees the grid without being told
                            ' that a load failed.
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & ex.Message)
                        End Try
                    End If
                ' "Anulados" and "Deleted" use the _A queries.
                Case "Anulados", "Deleted"
                    ' The exception handling is the same as for the other statuses. Only the
                    ' year-and-month branch is guarded, and its Catch logs the failure.
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' FillByTipoDoc_A runs for every type code when both combos are "+".
                        DOCUMENTO_CBTableAdapter.FillByTipoDoc_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text)
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        ' Month only for cancelled documents: an unlisted type code leaves
                        ' DOCUMENTO_CB unchanged.
                        Select Case lblTipoDoc.Text
                            ' The cancelled-status month list matches the Normal and all-status
                            ' lists, and only the _A query family differs.
                            Case "1"
                                ' With label "1" and the ninth month item, FillByMesX_A receives
                                ' "1" and 8.
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "2"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "3"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "4"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "5"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "6"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "7"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "8"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "9"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "10"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "11"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "12"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "13"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "15"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "19"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "23"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "33"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "34"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            ' These codes use FillByMesX_A_FOR.
                            Case "14"
                                ' For label "14" and the ninth month item, FillByMesX_A_FOR
                                ' receives "14" and 8.
                                DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "16"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "17"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "18"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "20"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "21"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "22"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "24"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                            Case "25"
                                ' After this last case, the month-only branch of the
                                ' cancelled-status Case ends.
                                DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        ' Year only for cancelled documents: a failed year conversion is not
                        ' caught here.
                        Select Case lblTipoDoc.Text
                            ' The conversion happens only for a matching label, so an unlisted
                            ' label with any year text leaves the table unchanged without an
                            ' error.
                            Case "1"
                                ' With label "1" and year text "5", FillByAnoX_A receives "1" and
                                ' 5.
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "2"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "3"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "4"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "5"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "6"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "7"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "8"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "9"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "10"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "11"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "12"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "13"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "15"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "19"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "23"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "33"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "34"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            ' These codes use FillByAnoX_A_FOR.
                            Case "14"
                                ' For label "14", FillByAnoX_A_FOR receives "14" and the converted
                                ' year.
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "16"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "17"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "18"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "20"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "21"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "22"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "24"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                            Case "25"
                                ' This is the last _FOR case of the year-only branch for cancelled
                                ' documents.
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' Failures with both year and month set are logged here.
                        Try
                            ' Year and month for cancelled documents, with the same type lists as
                            ' every other Select in this handler.
                            Select Case lblTipoDoc.Text
                                ' Each call in this Select converts the year first and then reads
                                ' the month index. After a failed year conversion no fill is sent,
                                ' and the Catch below records the failure.
                                Case "1"
                                    ' With label "1", year text "2" and the twelfth month item,
                                    ' FillByAno_e_Mes_A receives "1", 2 and 11.
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "2"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "3"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "4"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "5"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "6"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "7"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "8"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "9"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "10"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "11"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "12"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "13"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "15"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "19"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "23"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "33"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "34"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                ' These codes use FillByAno_e_Mes_A_FOR.
                                Case "14"
                                    ' For label "14", year text "2" and the twelfth month item,
                                    ' FillByAno_e_Mes_A_FOR receives "14", 2 and 11.
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "16"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "17"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "18"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "20"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "21"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "22"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "24"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                                Case "25"
                                    ' This is the last fill in the handler. After End Select the
                                    ' Try ends, and without an exception control goes to the
                                    ' row-index check.
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            End Select
                        Catch ex As Exception
                            ' As in the other status Cases, a failure here reaches only the log,
                            ' with the message and no details of the label, year or month.
                            Funcoes_Partilhadas.Escreve_Log(Principal.lblUser.Text & " : " & Now.ToShortDateString & " - " & Now.ToLongTimeString & " @ " & Me.Text & " - " & ex.Message)
                        End Try
                    End If
            End Select
        End If

        ' This line runs on every path that reaches the end of the handler, including searches
        ' that failed silently and type codes that matched no Case. The RowCount guard matters
        ' because an empty grid has no CurrentRow, and reading its Index would throw.
        If DOCUMENTO_CBDataGridView.RowCount > 0 Then
            ' Nrow keeps the position of the current row as it stands after the reload, not the
            ' row that was selected before Refresh was pressed.
            Nrow = DOCUMENTO_CBDataGridView.CurrentRow.Index
        End If
        ' This runs after every path that reaches the end of the handler. That includes paths
        ' where no query ran, so it works with whatever DOCUMENTO_CB holds at that moment.
        DocumentExportListDataTableUpdate(True)
    End Sub

End Class
