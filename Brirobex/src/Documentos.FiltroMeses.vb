Imports Brirobex.Tools
Imports Brirobex.Launcher
Imports System.Data.SqlClient
Imports Brirobex.GestComerc
Imports BrirobexComponents
Imports TorviDex
Imports Brirobex.License
Imports Brirobex.VendasOnline
Imports Brirobex.Confirmacao

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The four If branches in each status cover every combination of "+" and a real value in the
    ''' year and month combos, so exactly one branch runs per status.
    ''' </summary>
    Private Sub cboMeses1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMeses1.SelectedIndexChanged
        ' While NewJanela is True nothing happens at all: no reload, no Nrow update and no export
        ' refresh.
        If NewJanela = False Then

            Select Case TDocs.Text
                Case "Normal"

                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' With neither filter set, the type code is not split into lists, so any
                        ' numeric lblTipoDoc loads. A non-numeric label makes CInt throw here,
                        ' outside any Try.
                        DOCUMENTO_CBTableAdapter.FillByTipoDoc_N(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text))
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then

                        ' A code in neither list, such as "26" or "30", matches no Case, so
                        ' DOCUMENTO_CB keeps the rows it held before.
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                                ' The month sent is cboMeses1.SelectedIndex, not its text, so the
                                ' order of items in the combo fixes the month number. Picking the
                                ' item at index 3 passes 3.
                                DOCUMENTO_CBTableAdapter.FillByMesX_N(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), cboMeses1.SelectedIndex)

                            Case "14", "16", "17", "18", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), cboMeses1.SelectedIndex)

                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then

                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                                ' The year is cboAnos1.Text converted with CInt. Text that is not
                                ' a whole number throws, and unlike the year-and-month branch this
                                ' call has no Try.
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text))

                            Case "14", "16", "17", "18", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text))
                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then

                        ' Only the year-and-month queries are wrapped, so a failure there
                        ' empties the grid, is shown to the user, and the export refresh still runs.
                        Try
                            Select Case lblTipoDoc.Text
                                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text), cboMeses1.SelectedIndex)

                                Case "14", "16", "17", "18", "21", "22", "24", "25"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            End Select

                        Catch ex As Exception
                            ' Clearing first means the grid shows no rows rather than the rows
                            ' left from the previous filter while the error message is up.
                            BrirobexDataSet.DOCUMENTO_CB.Clear()
                            System.Windows.Forms.MessageBox.Show(ex.Message)
                        End Try

                    End If

                ' Same four-way layout as "Normal", using the unsuffixed queries.
                Case "Todos"

                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' As with the other no-filter calls, this one loads by type code alone,
                        ' whichever list the code is in.
                        DOCUMENTO_CBTableAdapter.FillByTipoDoc(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text))

                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then

                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"

                                DOCUMENTO_CBTableAdapter.FillByMesX(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), cboMeses1.SelectedIndex)

                            Case "14", "16", "17", "18", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.FillByMesX_FOR(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), cboMeses1.SelectedIndex)

                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.FillByAnoX(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text))

                            Case "14", "16", "17", "18", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text))
                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then

                        ' As in "Normal", only the year-and-month queries are guarded, and a
                        ' failure clears the table.
                        Try
                            Select Case lblTipoDoc.Text
                                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text), cboMeses1.SelectedIndex)

                                Case "14", "16", "17", "18", "21", "22", "24", "25"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text), cboMeses1.SelectedIndex)

                            End Select

                        Catch ex As Exception
                            BrirobexDataSet.DOCUMENTO_CB.Clear()
                            System.Windows.Forms.MessageBox.Show(ex.Message)
                        End Try

                    End If

                ' Same layout again, using the _A family of queries.
                Case "Anulados"
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        DOCUMENTO_CBTableAdapter.FillByTipoDoc_A(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text))

                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then

                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), cboMeses1.SelectedIndex)

                            Case "14", "16", "17", "18", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), cboMeses1.SelectedIndex)

                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then

                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text))

                            Case "14", "16", "17", "18", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text))
                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' A failure here is handled the same way as in the other two statuses: the
                        ' table is cleared and the message is shown.
                        Try
                            Select Case lblTipoDoc.Text
                                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text), cboMeses1.SelectedIndex)

                                Case "14", "16", "17", "18", "21", "22", "24", "25"
                                    DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(BrirobexDataSet.DOCUMENTO_CB, CInt(lblTipoDoc.Text), CInt(cboAnos1.Text), cboMeses1.SelectedIndex)

                            End Select
                        Catch ex As Exception
                            BrirobexDataSet.DOCUMENTO_CB.Clear()
                            System.Windows.Forms.MessageBox.Show(ex.Message)
                        End Try
                    End If

            End Select

            ' DataGridView.CurrentRow is Nothing when the grid has no current cell, so the index
            ' is read only when rows exist. With an empty grid, Nrow keeps its earlier value.
            If DOCUMENTO_CBDataGridView.RowCount > 0 Then
                Nrow = DOCUMENTO_CBDataGridView.CurrentRow.Index
            End If

            ' This runs after every reload, including one whose query failed and was caught. That
            ' way the export list follows whatever the grid now shows.
            DocumentExportListDataTableUpdate(True)

        End If
    End Sub


End Class
