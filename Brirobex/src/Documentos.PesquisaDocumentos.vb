' Narrows the documents grid on the Documentos form as the user types in the search box. The grid
' reads the DOCUMENTO_CB table through DOCUMENTO_CBBindingSource. When neither a year nor a month
' is chosen (both combos show "+"), the rows already loaded are narrowed with a BindingSource
' filter expression. Otherwise DOCUMENTO_CBTableAdapter refills the table with a query, chosen by
' the field being searched, the year/month combination and which of two lists of type codes
' lblTipoDoc.Text belongs to. The field searched follows whichever items of a menu are checked,
' each tested in turn.
Imports System.IO.File
Imports System.Drawing.Image
Imports System.Drawing.Printing
Imports System.Math
Imports System.Drawing.Color
Imports System.Threading.Thread
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Bitmap
Imports System.Drawing.Graphics
Imports System.Windows.Forms.DataGridView
Imports System.Security.Cryptography
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports GarvaNix
Imports NorriTix
Imports System.Net.Mail
Imports NorriTix.NorriTix

Imports System.Data.SqlClient

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every keystroke, so with a year or month selected each typed character can trigger a
    ''' new database query. Whenever the year combo is not "+", its text must parse as an integer,
    ''' because CInt is applied to it directly.
    ''' </summary>
    Private Sub txtPesquisa_TextChanged(sender As Object, e As EventArgs) Handles txtPesquisa.TextChanged
        ' Empty box: reset the filter to the current document type alone, then reload the table
        ' for the chosen period. The filter set here stays on the BindingSource while the fills
        ' below replace the table's rows, so it still applies to whatever is loaded.
        If txtPesquisa.Text = "" Then
            DOCUMENTO_CBBindingSource.Filter = "Tipo_Doc = '" & TpDoc & "'"
            ' The four branches cover every combination of "+" and a real value in the two combos,
            ' so exactly one of them runs. With "+" in both there is no period restriction: the
            ' filter alone is applied and no query is sent.
            If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                DOCUMENTO_CBBindingSource.Filter = "Tipo_Doc = '" & TpDoc & "'"
            ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                ' lblTipoDoc.Text picks between two families of adapter queries. Codes in the
                ' first list use the plain methods and codes in the second use the _FOR variants.
                ' A code in neither list, such as "26" or "30", matches no Case, so nothing is
                ' reloaded and the table keeps its previous rows.
                Select Case lblTipoDoc.Text
                    Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                        ' Month only: the combo's SelectedIndex, not its text, is passed as the
                        ' month, so the order of the items in cboMeses1 decides which month is
                        ' queried.
                        DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB,
                                                            CInt(lblTipoDoc.Text),
                                                            cboMeses1.SelectedIndex)
                    Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                        DOCUMENTO_CBTableAdapter.FillByMesX_FOR(BrirobexDataSet.DOCUMENTO_CB,
                                                                CInt(lblTipoDoc.Text),
                                                                cboMeses1.SelectedIndex)
                End Select

            ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                Select Case lblTipoDoc.Text
                    Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                        ' Year only: CInt converts the combo text. This path has no Try, so a text
                        ' such as "abc" makes CInt throw and the error leaves the handler.
                        DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB,
                                                            CInt(lblTipoDoc.Text), CInt(cboAnos1.Text))
                    Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                        DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB,
                                                                CInt(lblTipoDoc.Text), CInt(cboAnos1.Text))
                End Select

            ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                Select Case lblTipoDoc.Text
                    Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                        ' Year and month together: the type number, the converted year and the
                        ' month index are passed in that order.
                        DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB,
                                                                 CInt(lblTipoDoc.Text), CInt(cboAnos1.Text),
                                                                 cboMeses1.SelectedIndex)
                    Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                        DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(BrirobexDataSet.DOCUMENTO_CB,
                                                                     CInt(lblTipoDoc.Text), CInt(cboAnos1.Text),
                                                                     cboMeses1.SelectedIndex)
                End Select
            End If
        Else
            ' Non-empty box: each search-field menu item is tested separately and in sequence,
            ' with no Else between them. If more than one is checked, every matching block runs,
            ' and the last filter or fill applied decides what the grid shows.
            If FacturaFornecedorToolStripMenuItem.Checked = True Then
                Try
                    ' Supplier document code search always uses the in-memory filter and ignores
                    ' the year and month combos. Doubling each single quote keeps the typed text
                    ' inside the quoted literal: typing a'b gives CodDocFor like '%a''b%'. If the
                    ' expression is still rejected, the empty Catch leaves the previous filter in
                    ' place.
                    DOCUMENTO_CBBindingSource.Filter = "CodDocFor like '%" & txtPesquisa.Text.Replace("'", "''") & "%' and Tipo_Doc = '" & TpDoc & "'"
                Catch
                End Try
            Else
            End If

            ' Document code search follows the same four period cases as the empty-box path. With
            ' no period it filters the rows already loaded; with any period it reloads the table
            ' from a query.
            If CódigoDaFacturaToolStripMenuItem1.Checked = True Then
                Try
                    ' A fill does not change DOCUMENTO_CBBindingSource.Filter, so the last filter
                    ' set, by this handler or earlier, still narrows the reloaded rows.
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        DOCUMENTO_CBBindingSource.Filter = "Codigo like '%" & txtPesquisa.Text.Replace("'", "''") & "%' and Tipo_Doc = '" & TpDoc & "'"
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                                ' The search text goes to the query as a value with % on each
                                ' side, so typing 12 sends "%12%". Here the query receives TpDoc,
                                ' while the number from lblTipoDoc.Text only chooses which method
                                ' runs.
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX(BrirobexDataSet.DOCUMENTO_CB,
                                                                            "%" & txtPesquisa.Text & "%", TpDoc,
                                                                            cboMeses1.SelectedIndex)
                            Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocMesX_For(BrirobexDataSet.DOCUMENTO_CB,
                                                                                "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                cboMeses1.SelectedIndex)
                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        ' Year only, within the search: unlike the empty-box path, this sits
                        ' inside the Try. A year text CInt cannot convert is therefore discarded
                        ' by the empty Catch, and the table keeps its current rows.
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX(BrirobexDataSet.DOCUMENTO_CB,
                                                                            "%" & txtPesquisa.Text & "%", TpDoc,
                                                                            CInt(cboAnos1.Text))
                            Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoX_For(BrirobexDataSet.DOCUMENTO_CB,
                                                                                "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                CInt(cboAnos1.Text))
                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' Year and month both set: the pattern, TpDoc, the converted year and the
                        ' month index are passed together, so the query narrows by text and by
                        ' both period parts at once.
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX(BrirobexDataSet.DOCUMENTO_CB,
                                                                               "%" & txtPesquisa.Text & "%", TpDoc,
                                                                               CInt(cboAnos1.Text),
                                                                               cboMeses1.SelectedIndex)
                            Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.PesquisaCodDocAnoMesX_For(BrirobexDataSet.DOCUMENTO_CB,
                                                                                   "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                   CInt(cboAnos1.Text),
                                                                                   cboMeses1.SelectedIndex)
                        End Select
                    End If
                Catch
                End Try
            Else
            End If

            ' Client code search has the same four-way structure as the document code block. It
            ' uses the Cod_Cliente column in the filter and the PesquisaCodCliente family of
            ' queries, with the same quote doubling and % wrapping.
            If CódigoClienteToolStripMenuItem1.Checked = True Then
                Try
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        DOCUMENTO_CBBindingSource.Filter = "Cod_Cliente like '%" & txtPesquisa.Text.Replace("'", "''") & "%' and Tipo_Doc = '" & TpDoc & "'"
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                                ' As above, the month is sent as cboMeses1.SelectedIndex and the
                                ' text as "%" & text & "%", with the label choosing the plain or
                                ' _FOR method.
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX(BrirobexDataSet.DOCUMENTO_CB,
                                                                                "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                cboMeses1.SelectedIndex)
                            Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB,
                                                                                    "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                    cboMeses1.SelectedIndex)

                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX(BrirobexDataSet.DOCUMENTO_CB,
                                                                                "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                CInt(cboAnos1.Text))
                            Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB,
                                                                                    "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                    CInt(cboAnos1.Text))
                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB,
                                                                                   "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                   CInt(cboAnos1.Text),
                                                                                   cboMeses1.SelectedIndex)
                            Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.PesquisaCodClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB,
                                                                                       "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                       CInt(cboAnos1.Text),
                                                                                       cboMeses1.SelectedIndex)
                        End Select
                    End If
                Catch
                End Try
            Else

            End If
            ' Client name search repeats the same structure over the Nome_Cliente column and the
            ' PesquisaNomeCliente queries. Because it is tested after the code searches, its
            ' result replaces theirs when several items are checked.
            If NomeClienteToolStripMenuItem1.Checked = True Then

                Try
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' With no period, the filter is built the same way as the others: for
                        ' example, typing ab gives Nome_Cliente like '%ab%' and Tipo_Doc = '...'
                        ' with the current TpDoc.
                        DOCUMENTO_CBBindingSource.Filter = "Nome_Cliente like '%" & txtPesquisa.Text.Replace("'", "''") & "%' and Tipo_Doc = '" & TpDoc & "'"
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX(BrirobexDataSet.DOCUMENTO_CB,
                                                                                 "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                 cboMeses1.SelectedIndex)
                            Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteMesX_FOR(BrirobexDataSet.DOCUMENTO_CB,
                                                                                     "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                     cboMeses1.SelectedIndex)
                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX(BrirobexDataSet.DOCUMENTO_CB,
                                                                                 "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                 CInt(cboAnos1.Text))
                            Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB,
                                                                                     "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                     CInt(cboAnos1.Text))
                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' Both year and month set for a name search: the adapter call receives
                        ' text, type, year and month together, and any conversion error is
                        ' swallowed by the surrounding Catch.
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX(BrirobexDataSet.DOCUMENTO_CB,
                                                                                    "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                    CInt(cboAnos1.Text),
                                                                                    cboMeses1.SelectedIndex)
                            Case "14", "16", "17", "18", "20", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.PesquisaNomeClienteAnoMesX_FOR(BrirobexDataSet.DOCUMENTO_CB,
                                                                                        "%" & txtPesquisa.Text & "%", TpDoc,
                                                                                        CInt(cboAnos1.Text),
                                                                                        cboMeses1.SelectedIndex)
                        End Select
                    End If
                Catch
                End Try
            Else
            End If
            If DataDeEmissaoToolStripMenuItem1.Checked = True Then

            Else
            End If
            ' Requisition search, like the supplier code search, only filters rows already in the
            ' table and takes no account of the period combos. Because it is tested last, it
            ' overrides any earlier block when its item is checked.
            If RequisiçãoToolStripMenuItem.Checked = True Then
                Try
                    ' The same quote doubling applies here. A rejected expression is dropped by
                    ' the empty Catch, and the earlier filter remains.
                    DOCUMENTO_CBBindingSource.Filter = "Requisicao like '%" & txtPesquisa.Text.Replace("'", "''") & "%' and Tipo_Doc = '" & TpDoc & "'"
                Catch
                End Try
            Else

            End If


        End If
        ' The export list is refreshed after every change of the box, including when it is
        ' cleared.
        DocumentExportListDataTableUpdate(False)
    End Sub

End Class
