Imports System.Data.Sql
Imports System.Data.SqlClient
Imports NorriTix
Imports System.Math
Imports System.Resources
Imports QRCoder
Imports System.Drawing.Printing

Partial Public Class Documentos
    Inherits System.Windows.Forms.Form

#Region "Eventos"

    ''' <summary>
    ''' Reloads DOCUMENTO_CB for the document type in lblTipoDoc, choosing the query by three
    ''' things: the status in TDocs, whether cboAnos1 and cboMeses1 hold "+" or a value, and whether
    ''' the type code belongs to the plain group or the _FOR group. After loading it records the
    ''' current grid row in Nrow and refreshes the export list.
    ''' </summary>
    Private Sub cboAnos1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAnos1.SelectedIndexChanged
        ' While NewJanela is True the whole handler is skipped. That means no query runs, Nrow is
        ' not updated and the export list is not refreshed.
        If NewJanela = False Then

            Select Case TDocs.Text
                ' The four conditions in each status test the two combo texts with And, which in
                ' VB evaluates both operands every time. That does no harm here because reading
                ' Text has no side effect. The conditions exclude one another and cover every pair
                ' of values, so exactly one branch runs, and the last ElseIf is always true when
                ' it is reached. The test is an exact string match, so a text such as "+ " with a
                ' trailing space counts as a filter value and then goes through numeric
                ' conversion. Reselecting the year that is already selected does not raise
                ' SelectedIndexChanged, so nothing reloads in that case.
                Case "Normal"
                    ' "+" in either combo means that dimension is not filtered. The four If
                    ' branches cover every mix of year and month. Only the branch where both are
                    ' "+" calls a single method without checking the type code.
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' This call is not inside a Select on the type code, so any numeric
                        ' lblTipoDoc is accepted here, including codes the filtered branches do
                        ' not list. It is also not inside a Try, so a non-numeric label throws out
                        ' of the handler.
                        Me.DOCUMENTO_CBTableAdapter.FillByTipoDoc_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer))
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        ' Month filter only. Every code in the plain group must also appear in the
                        ' matching Select of the other two statuses, and the same holds for the
                        ' _FOR group. That makes nine Selects in all that have to be kept in step
                        ' when a type code is added or moved. A code found in neither group runs
                        ' no Fill, so DOCUMENTO_CB keeps whatever it held before.
                        Select Case lblTipoDoc.Text
                            ' Case labels match the whole label text, not its numeric value. A
                            ' label of "01" matches none of these Cases and loads nothing, so
                            ' DOCUMENTO_CB keeps its earlier rows. Yet with both combos at "+",
                            ' the same label converts to 1 and loads type 1 through
                            ' FillByTipoDoc_N. Likewise "10" never falls into Case "1", because
                            ' string Cases do no prefix matching.
                            Case "1"
                                ' Inside a Case, lblTipoDoc.Text is one of the listed digit
                                ' strings, so converting it to Integer cannot throw. The month
                                ' argument is the position of the selected item in cboMeses1, not
                                ' its text, so the order of the items decides which month number
                                ' is sent. For example, with "+" first and the twelve months after
                                ' it, the third month is index 3. Converting SelectedIndex to a
                                ' string and back gives the same integer, which is -1 when no item
                                ' is selected.
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            ' Each Case in the plain group makes the same call as Case "1". The
                            ' type code sent to the query is the label text converted, so this
                            ' Case sends 2 and Case "34" sends 34. The Case line decides only
                            ' which method is used, not which number is passed.
                            Case "2"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            ' Through its Handles clause, this Sub answers only cboAnos1's event.
                            ' A new choice in cboMeses1 does not run it, so the month index used
                            ' here is whatever the month combo holds at the moment the year
                            ' changes.
                            Case "3"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "4"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "5"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "6"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            ' SelectedIndexChanged is raised only when the index actually moves.
                            ' Picking the same year again therefore does not rerun this query,
                            ' even if the month combo was changed in the meantime.
                            Case "7"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "8"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "9"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "10"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "11"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "12"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "13"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "15"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "19"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "20"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "23"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            ' The plain group in each filtered Select holds 19 codes: 1 to 13,
                            ' then 15, 19, 20, 23, 33 and 34. With the 8 codes of the _FOR group,
                            ' that makes 27 listed codes. Codes 26 to 32, codes above 34, and zero
                            ' match no Case, so under a filter they run no query, although the
                            ' unfiltered branch accepts them. For example, code 30 loads its rows
                            ' when both combos are "+", but once a year is chosen it keeps the
                            ' rows from the last load.
                            Case "33"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "34"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)


                            ' Codes 14, 16, 17, 18, 21, 22, 24 and 25 use the _FOR variant of each
                            ' query. The other listed codes use the plain variant. This split is
                            ' the same in every filtered branch of every status.
                            Case "14"
                                ' FillByMesX_N_FOR takes the same arguments in the same order as
                                ' FillByMesX_N: type code, then month index. Moving a code between
                                ' the groups therefore only means moving its Case line. The two
                                ' groups share no code. If a code were ever listed twice, VB would
                                ' run only the first matching Case, and the later one would never
                                ' be reached.
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "16"
                                ' The _FOR split applies only while a filter is set. With both
                                ' combos at "+", code 16 goes through FillByTipoDoc_N like any
                                ' plain code. As soon as a month is in force, the same code
                                ' switches to FillByMesX_N_FOR, so its rows come from differently
                                ' named queries depending on whether a filter is active.
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "17"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "18"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "21"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "22"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "24"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "25"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        ' Year filter only. The year comes from the combo text, not its index, so
                        ' the text must convert to a whole number. This branch has no Try, so a
                        ' non-numeric year text throws out of the handler.
                        Select Case lblTipoDoc.Text
                            Case "1"
                                ' The argument order is type code, then year. The year-and-month
                                ' methods add the month index as a third value.
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            ' VB evaluates all arguments before entering FillByAnoX_N, so the year
                            ' is converted first. With a year text of "x", the
                            ' InvalidCastException is raised before any query runs and
                            ' DOCUMENTO_CB keeps its earlier rows. Because this branch has no Try,
                            ' the Nrow update and DocumentExportListDataTableUpdate at the end of
                            ' the handler are skipped as well.
                            Case "2"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "3"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "4"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "5"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "6"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "7"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "8"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "9"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "10"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "11"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "12"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            ' Code 13 ends the unbroken run 1 to 13. Code 14 goes to the _FOR
                            ' group and 15 comes back to the plain group, so membership follows
                            ' the listed labels, not a numeric range.
                            Case "13"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "15"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "19"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "20"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "23"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "33"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "34"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))

                            ' The same _FOR group as in the month branch applies here, paired with
                            ' FillByAnoX_N_FOR.
                            Case "14"
                                ' FillByAnoX_N_FOR takes type code then year, the same order as
                                ' FillByAnoX_N. The _FOR group has no extra guard: code 14 with a
                                ' year text of "x" fails on conversion exactly as a plain code
                                ' does, and the exception leaves the handler.
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "16"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "17"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "18"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "21"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "22"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "24"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "25"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))

                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' Only the year-and-month branch catches exceptions. Any failure is
                        ' discarded, whether it comes from converting the year, converting the
                        ' month index or running the query, and the handler then goes on to the
                        ' Nrow and export-list steps below.
                        Try
                            ' Inside the Try, an unlisted code still matches no Case, and that
                            ' raises nothing. The Catch is reached only when a conversion or the
                            ' query itself fails. In both outcomes, control goes on to the
                            ' RowCount test after the status Select.
                            Select Case lblTipoDoc.Text
                                Case "1"
                                    ' The argument order is type code, year, month index. The year
                                    ' is parsed from text and the month is the list position, as
                                    ' in the other branches.
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                ' With year text "x" and code 2, the year conversion throws while
                                ' the arguments are being built, so FillByAno_e_Mes_N is never
                                ' entered and DOCUMENTO_CB keeps the rows from the last load. The
                                ' Catch discards the exception, and Nrow and the export list are
                                ' then worked out from those earlier rows, not from the year and
                                ' month now shown in the combos.
                                Case "2"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "3"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "4"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "5"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "6"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "7"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "8"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "9"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)

                                ' Year and month are both Integer, so the compiler cannot tell
                                ' them apart. Writing SelectedIndex before the year text would
                                ' still build but would send the month position as the year, so
                                ' the argument order must stay type code, year, month in every
                                ' call of these branches.
                                Case "10"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "11"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "12"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "13"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "15"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "19"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)

                                ' Nothing here checks that the year and month make sense together.
                                ' Any whole number parsed from cboAnos1.Text and any month index,
                                ' including -1, is handed to the query unchanged.
                                Case "20"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "23"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "33"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)

                                Case "34"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)


                                ' This is the _FOR group for the year-and-month filter with
                                ' "Normal" status.
                                Case "14"
                                    ' The _FOR call receives the same three values as the plain
                                    ' one. For example, code 14 with the month at index 5 sends
                                    ' 14, the parsed year and 5 to FillByAno_e_Mes_N_FOR, and the
                                    ' shared Catch discards a failure here just as it does for
                                    ' plain codes.
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)

                                Case "16"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "17"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "18"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "21"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "22"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "24"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "25"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_N_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)

                            End Select
                        Catch ex As System.Exception
                        End Try
                    End If
                Case "Todos"
                    ' The unfiltered call uses FillByTipoDoc for every numeric code. The _FOR
                    ' codes such as 16 and unlisted codes such as 30 reach the same query here.
                    ' Code 16 with both combos at "+" calls FillByTipoDoc with 16, and a later
                    ' year choice moves it to FillByAnoX_FOR or FillByAno_e_Mes_FOR.
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' With no filter at all, any numeric type code loads through
                        ' FillByTipoDoc. A non-numeric label throws, because this call is not in a
                        ' Try.
                        Me.DOCUMENTO_CBTableAdapter.FillByTipoDoc(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer))
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        ' In the month-only branches no argument can fail to convert: the label
                        ' has already matched a digit Case, and SelectedIndex is already an
                        ' Integer. The only step that can throw is the adapter call itself. Since
                        ' there is no Try, such an exception leaves the handler before Nrow and
                        ' the export list are updated.
                        Select Case lblTipoDoc.Text
                            Case "1"
                                ' The month argument is the item position in cboMeses1, or -1 when
                                ' nothing is selected.
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "2"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "3"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "4"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "5"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "6"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "7"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)

                            Case "8"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "9"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "10"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "11"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "12"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "13"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "15"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "19"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "20"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)

                            Case "23"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "33"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "34"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)


                            ' This handler runs only when the year changes. The month-only branch
                            ' is therefore reached only when the year has just been set to "+"
                            ' while a month is still chosen. Choosing a year again moves the same
                            ' _FOR code from FillByMesX_FOR to FillByAno_e_Mes_FOR.
                            Case "14"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "16"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "17"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "18"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "21"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "22"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "24"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "25"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)

                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        Select Case lblTipoDoc.Text
                            Case "1"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "2"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "3"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "4"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "5"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "6"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "7"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "8"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "9"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))

                            Case "10"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "11"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "12"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "13"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "15"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "19"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "20"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "23"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "33"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "34"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))

                            ' Code 21 with a numeric year text sends 21 and that number to
                            ' FillByAnoX_FOR. Only the text of cboMeses1 is read here, to test for
                            ' "+", and its SelectedIndex is not passed, so the month position
                            ' plays no part in this query.
                            Case "14"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "16"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "17"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "18"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "21"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "22"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "24"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "25"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))

                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' This Try covers only the Select inside it. The Nrow step and
                        ' DocumentExportListDataTableUpdate lie outside the block, so an exception
                        ' raised by those later steps is not caught here.
                        Try
                            Select Case lblTipoDoc.Text
                                Case "1"
                                    ' The argument order is type code, year, month index, the same
                                    ' as FillByAno_e_Mes_N.
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "2"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "3"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "4"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "5"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "6"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "7"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "8"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "9"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "10"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "11"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "12"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "13"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "15"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "19"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "20"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "23"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "33"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "34"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)

                                ' FillByAno_e_Mes_FOR takes the same values as FillByAno_e_Mes.
                                ' Code 22 with the month at index 7 sends 22, the parsed year and
                                ' 7.
                                Case "14"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "16"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "17"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "18"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "21"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "22"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "24"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "25"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)

                            End Select
                        Catch ex As System.Exception
                        End Try
                    End If
                ' "Anulados" uses the _A methods with the same four-branch layout and the same
                ' type-code groups as the other two statuses.
                Case "Anulados"
                    ' This call has no Me. qualifier, unlike the others. No local in this method
                    ' shares the name, so the bare name resolves to the same
                    ' DOCUMENTO_CBTableAdapter member, and the same adapter fills the same table.
                    If cboAnos1.Text = "+" And cboMeses1.Text = "+" Then
                        ' With no filter at all, any numeric type code loads. A non-numeric label
                        ' throws, because this call is not in a Try.
                        DOCUMENTO_CBTableAdapter.FillByTipoDoc_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer))
                    ElseIf cboAnos1.Text = "+" And cboMeses1.Text <> "+" Then
                        ' Month only, with "Anulados". A type code missing from both groups runs
                        ' no Fill.
                        Select Case lblTipoDoc.Text
                            Case "1"
                                ' The month argument is the item position in cboMeses1, or -1 when
                                ' nothing is selected.
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            ' FillByMesX_A takes the same two values as FillByMesX_N and
                            ' FillByMesX, and only the method name carries the status. Code 2 with
                            ' month index 4 sends 2 and 4 to whichever of the three the status
                            ' selects.
                            Case "2"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "3"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "4"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)

                            Case "5"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "6"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "7"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "8"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "9"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "10"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "11"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "12"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "13"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "15"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "19"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "20"

                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "23"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "33"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "34"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)


                            ' The _FOR group with "Anulados", month only.
                            Case "14"
                                ' In "Anulados", code 18 with a month goes to FillByMesX_A_FOR,
                                ' while with both combos at "+" it goes to FillByTipoDoc_A. No
                                ' unfiltered load in any of the three statuses uses a _FOR method.
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "16"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "17"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "18"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "21"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "22"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "24"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)
                            Case "25"
                                Me.DOCUMENTO_CBTableAdapter.FillByMesX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), cboMeses1.SelectedIndex)


                        End Select
                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text = "+" Then
                        ' Year only, with "Anulados". This branch has no Try, so a non-numeric
                        ' year text throws out of the handler.
                        Select Case lblTipoDoc.Text
                            ' The year reaches the query as the number written in the combo item,
                            ' not as its position. The same year therefore gives the same query
                            ' wherever it sits in cboAnos1, while the month depends on the order
                            ' of cboMeses1's items. If the year list holds any entry other than
                            ' "+" that is not a number, picking it throws here.
                            Case "1"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "2"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "3"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "4"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "5"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))

                            Case "6"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "7"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "8"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "9"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "10"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "11"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "12"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "13"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "15"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "19"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "20"

                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "23"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "33"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "34"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))


                            ' The _FOR group with "Anulados", year only.
                            Case "14"
                                ' Code 24 with a numeric year sends 24 and that year to
                                ' FillByAnoX_A_FOR, with no month value involved.
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "16"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "17"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "18"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "21"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "22"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "24"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                            Case "25"
                                Me.DOCUMENTO_CBTableAdapter.FillByAnoX_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer))
                        End Select

                    ElseIf cboAnos1.Text <> "+" And cboMeses1.Text <> "+" Then
                        ' Year and month with "Anulados". As with the other statuses, any
                        ' exception is discarded here and the steps after the Select still run.
                        Try
                            ' With the Select inside the Try, an unlisted code leaves the table as
                            ' it was without raising anything. A listed code with an unconvertible
                            ' year also leaves it as it was, after a discarded exception. The two
                            ' cases end the same way and cannot be told apart afterwards.
                            Select Case lblTipoDoc.Text
                                Case "1"
                                    ' The argument order is type code, year, month index.
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "2"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "3"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "4"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "5"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "6"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "7"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "8"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "9"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "10"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "11"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "12"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "13"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "15"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "19"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "20"

                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "23"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "33"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "34"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)


                                ' The _FOR group with "Anulados", year and month.
                                Case "14"
                                    ' Whatever happens in this last Select, including a discarded
                                    ' exception, control continues past the end of the status
                                    ' Select to the RowCount test. The final steps therefore run
                                    ' on every path through a year-and-month branch.
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "16"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "17"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "18"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "21"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "22"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                Case "24"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)
                                ' Code 25 closes the _FOR group in every Select. It is the highest
                                ' code that gets the _FOR methods; the codes above it that are
                                ' listed at all, 33 and 34, use the plain methods.
                                Case "25"
                                    Me.DOCUMENTO_CBTableAdapter.FillByAno_e_Mes_A_FOR(Me.BrirobexDataSet.DOCUMENTO_CB, CType(lblTipoDoc.Text, Integer), CType(cboAnos1.Text, Integer), cboMeses1.SelectedIndex)

                            End Select
                        Catch ex As System.Exception
                        End Try
                    End If
            End Select

            ' CurrentRow is read only when the grid has rows. When the grid is empty, Nrow is left
            ' holding its earlier value.
            If Me.DOCUMENTO_CBDataGridView.RowCount > 0 Then
                ' Nrow holds the index of the current row after the reload. Because it is set
                ' after the Fill, it reflects the new contents, not the selection made before the
                ' year changed.
                Nrow = Me.DOCUMENTO_CBDataGridView.CurrentRow.Index
            End If

            ' This runs after the load and the Nrow update, so the export list is built from the
            ' rows just loaded. It also runs when no Fill took place, such as for an unknown
            ' status or an unlisted type code, or when a caught exception stopped the load.
            DocumentExportListDataTableUpdate(True)
        End If

    End Sub

#End Region

End Class
