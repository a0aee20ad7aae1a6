' Reloads the document list whenever the status filter changes, using the year and month combo
' boxes and the document-type label to pick one of many typed TableAdapter queries. The chosen
' query fills BrirobexDataSet.DOCUMENTO_CB, which feeds DOCUMENTO_CBDataGridView. The handler then
' stores the current grid row in Nrow and refreshes the export list from the reloaded rows. Both
' the Nrow and the NewJanela flags are shared form state.
Imports TorviDex
Imports BrirobexComponents
Imports System.Data.SqlClient

Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Math
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports DevComponents.DotNetBar
Imports Brirobex.RenmeVo
Imports System.Web.Mail
Imports QRCoder
Imports Microsoft.Reporting.WinForms
Imports FastReport
Imports FastReport.Data
Imports FastReport.Export
Imports FastReport.Utils.Res
Imports FastReport.Export.OoXML
Imports DevComponents.Schedule.Model
Imports Brirobex.Itext_ExportCluster
Imports NorriTix

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The status text, the "+" wildcards and the type code together pick exactly one adapter
    ''' method. The four year/month If branches cover every combination, so only the status and type
    ''' tests can lead to no fill at all.
    ''' </summary>
    Private Sub TDocs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDocs.SelectedIndexChanged

        ' The flag is cleared on every status change, whatever it was set to elsewhere.
        If NewJanela = True Then
            NewJanela = False
        End If

        Select Case TDocs.Text

            Case "Normal"
                ' "+" in either combo means no filter on that dimension, so both at "+" uses the
                ' type-only query. A type-only query has no _FOR counterpart.
                If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then

                    DOCUMENTO_CBTableAdapter.FillByTipoDoc_N(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text)

                ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then

                    Select Case lblTipoDoc.Text
                        ' The type code splits documents into two query families; codes in the
                        ' second list use the _FOR variants. A code in neither list, for example
                        ' "26", matches no Case, so the table keeps whatever rows it already held.
                        Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                            ' The month is passed as the combo's SelectedIndex, not its text, so
                            ' the order of the items in cboMeses1 decides which month number the
                            ' query receives.
                            DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                        Case "14", "16", "17", "18", "21", "22", "24", "25"
                            DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                    End Select
                ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then

                    Select Case lblTipoDoc.Text
                        Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                            ' CInt converts the year text, so "+" never reaches here. This call is
                            ' not inside a Try, unlike the year-and-month branch, so a conversion
                            ' or query exception propagates out of the handler.
                            DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                        Case "14", "16", "17", "18", "21", "22", "24", "25"
                            DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                    End Select

                ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then

                    ' The empty Catch discards any conversion or query exception, and execution
                    ' continues to the row and export steps with the table as it stands.
                    Try
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "14", "16", "17", "18", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                        End Select
                    Catch
                    End Try


                End If

            Case "Todos"

                If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then

                    DOCUMENTO_CBTableAdapter.FillByTipoDoc(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text)

                ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then

                    Select Case lblTipoDoc.Text
                        Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                            DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                        Case "14", "16", "17", "18", "21", "22", "24", "25"
                            DOCUMENTO_CBTableAdapter.FillByMesX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                    End Select
                ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then

                    Select Case lblTipoDoc.Text
                        Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                            DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                        Case "14", "16", "17", "18", "21", "22", "24", "25"
                            DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                    End Select

                ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then

                    Try
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "14", "16", "17", "18", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                        End Select
                    Catch
                    End Try

                End If

            ' "Anulados" mirrors the other two statuses but calls the _A methods, including the
            ' _A_FOR variants.
            Case "Anulados"

                If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then

                    DOCUMENTO_CBTableAdapter.FillByTipoDoc_A(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text)

                ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then

                    Select Case lblTipoDoc.Text
                        Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                            DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                        Case "14", "16", "17", "18", "21", "22", "24", "25"
                            DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, cboMeses1.SelectedIndex)
                    End Select
                ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then

                    Select Case lblTipoDoc.Text
                        Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                            DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                        Case "14", "16", "17", "18", "21", "22", "24", "25"
                            DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text))
                    End Select

                ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then

                    Try
                        Select Case lblTipoDoc.Text
                            Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "15", "19", "20", "23", "33", "34"
                                DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                            Case "14", "16", "17", "18", "21", "22", "24", "25"
                                DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, lblTipoDoc.Text, CInt(cboAnos1.Text), cboMeses1.SelectedIndex)
                        End Select
                    Catch
                    End Try

                End If
        End Select

        ' The RowCount check keeps an empty result from touching CurrentRow. When there are rows,
        ' Nrow records the current row index for use elsewhere in the form.
        If DOCUMENTO_CBDataGridView.RowCount > 0 Then
            Nrow = DOCUMENTO_CBDataGridView.CurrentRow.Index
        End If

        ' This runs last, so the export list is rebuilt from whatever DOCUMENTO_CB now holds,
        ' including when no query ran or a query failed.
        DocumentExportListDataTableUpdate(True)

    End Sub

End Class
