''' <summary>
''' Shows the documents of one kind emitted within a chosen date range as a two-level tree, with
''' each document's lines beneath it, and colours every line by whether an invoice code is found for
''' it. A radio button picks the kind: production orders, transport guides or delivery notes. Each
''' click rebuilds the styles, loads headers and lines through two adapters joined by a relation on
''' the header key, and fills AdvTree1. For production orders, a line carrying a guide or delivery
''' note code is matched by Get_FT_From_GT or Get_FT_From_GRM against lines with the same
''' dimensions, product type, operation and guide code. Styles made by one click are kept in
''' EstilosCriados and removed by LimparEstilos at the start of the next, so AdvTree1.Styles does
''' not grow with each click.
''' </summary>
Public Class Controlo_Linhas

    ''' <summary>
    ''' Rebuilds the tree for the selected kind: RadioButton1 gives production orders, RadioButton2
    ''' transport guides, and any other state delivery notes. The three branches repeat the same
    ''' style setup, queries and header colouring, and differ only in the Tipo_Doc filter and in how
    ''' each line's cells and colour are chosen.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        If RadioButton1.Checked = True Then
            'Ordens de Produção
            Cursor = Cursors.WaitCursor
            ' Declared inside each branch because the six styles are recreated on every click and
            ' recorded in EstilosCriados, so the next click can remove them.
            Dim Normal As DevComponents.DotNetBar.ElementStyle
            Dim NormalBoldRed As DevComponents.DotNetBar.ElementStyle
            Dim NormalRed As DevComponents.DotNetBar.ElementStyle
            Dim BoldGreen As DevComponents.DotNetBar.ElementStyle
            Dim NormalGreen As DevComponents.DotNetBar.ElementStyle
            Dim BoldYellow As DevComponents.DotNetBar.ElementStyle

            'Estilos
            Call Me.AdvTree1.Nodes.Clear()
            ' The nodes are cleared first, so no node still refers to a style whose font
            ' LimparEstilos disposes.
            LimparEstilos()
            ' Lets the emptied tree repaint before the queries below hold the UI thread.
            System.Windows.Forms.Application.DoEvents()
            ' Single selection and no drag and drop, so lines cannot be moved under a different
            ' header.
            AdvTree1.MultiSelect = False
            AdvTree1.DragDropEnabled = False

            ' Bold red marks a header where none of the lines has an invoice code.
            NormalBoldRed = New DevComponents.DotNetBar.ElementStyle
            NormalBoldRed.TextColor = Color.Red
            NormalBoldRed.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5, FontStyle.Bold)
            NormalBoldRed.Name = "BoldRedStyle"
            AdvTree1.Styles.Add(NormalBoldRed)

            ' Normal red marks a line for which no invoice code was found by any path.
            NormalRed = New DevComponents.DotNetBar.ElementStyle
            NormalRed.TextColor = Color.Red
            NormalRed.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5)
            NormalRed.Name = "NormalRedStyle"
            AdvTree1.Styles.Add(NormalRed)

            ' Every node is created with this style. Lines are then restyled green or red, and
            ' headers are restyled by the counts after the inner loop.
            Normal = New DevComponents.DotNetBar.ElementStyle
            Normal.TextColor = Color.Black
            Normal.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5)
            Normal.Name = "Normal"
            AdvTree1.Styles.Add(Normal)

            ' Bold green marks a header where every line has an invoice code. This includes a
            ' header with no lines, where both counts are 0.
            BoldGreen = New DevComponents.DotNetBar.ElementStyle
            BoldGreen.TextColor = Color.LightGreen
            BoldGreen.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5, FontStyle.Bold)
            BoldGreen.Name = "BoldGreenStyle"
            AdvTree1.Styles.Add(BoldGreen)

            ' Normal green marks a line with an invoice code, found either on the line itself or
            ' through a lookup.
            NormalGreen = New DevComponents.DotNetBar.ElementStyle
            NormalGreen.TextColor = Color.LightGreen
            NormalGreen.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5)
            NormalGreen.Name = "NormalGreenStyle"
            AdvTree1.Styles.Add(NormalGreen)

            ' Bold yellow marks a header where some, but not all, lines have an invoice code.
            BoldYellow = New DevComponents.DotNetBar.ElementStyle
            BoldYellow.TextColor = Color.Yellow
            BoldYellow.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5, FontStyle.Bold)
            BoldYellow.Name = "BoldYellowStyle"
            AdvTree1.Styles.Add(BoldYellow)
            ' Recorded so that LimparEstilos can remove these styles and dispose their fonts at
            ' the next click.
            EstilosCriados.AddRange({NormalBoldRed, NormalRed, Normal, BoldGreen, NormalGreen, BoldYellow})

            'Preech dados
            Try

                ' The connection is passed closed, so each adapter opens and closes it itself
                ' during Fill.
                Dim ST As String = My.Settings.BrirobexConnectionString
                Dim sqlConnection1 As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(ST)
                ' The start bound is inclusive, and the end bound is moved one day on and is
                ' exclusive. A document emitted at any time on the end day is therefore included.
                ' Picking day D to day D gives the window from midnight of D up to, but not
                ' including, midnight after D.
                Dim sqlDaCustomers As New System.Data.SqlClient.SqlDataAdapter("SELECT * FROM dbo.DOCUMENTO_CB where Tipo_Doc = 3 and DataEmissao >= CONVERT(SMALLDATETIME, @DataInicio) AND DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, @DataFim))  order by intnumero", sqlConnection1)
                ' .Date drops the time of day from the picker, so the window starts at midnight of
                ' the picked start day.
                sqlDaCustomers.SelectCommand.Parameters.AddWithValue("@DataInicio", DtpData_Inicio.Value.Date)
                sqlDaCustomers.SelectCommand.Parameters.AddWithValue("@DataFim", DtpData_Fim.Value.Date)
                ' Lines are fetched with the header filter repeated as a subquery, so every loaded
                ' line has its header in DOCUMENTO_CB. The relation below depends on that.
                Dim sqlDaOrders As New System.Data.SqlClient.SqlDataAdapter("SELECT * FROM dbo.DOCUMENTO_LN where Codigo in (SELECT Codigo_auto FROM dbo.DOCUMENTO_CB where Tipo_Doc = 3 and DataEmissao >= CONVERT(SMALLDATETIME, @DataInicio) AND DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, @DataFim)))", sqlConnection1)
                sqlDaOrders.SelectCommand.Parameters.AddWithValue("@DataInicio", DtpData_Inicio.Value.Date)
                sqlDaOrders.SelectCommand.Parameters.AddWithValue("@DataFim", DtpData_Fim.Value.Date)
                Dim customersAndOrders As DataSet = New DataSet()

                ' Headers are filled first, and the relation below needs both tables filled.
                sqlDaCustomers.Fill(customersAndOrders, "DOCUMENTO_CB")
                sqlDaOrders.Fill(customersAndOrders, "DOCUMENTO_LN")

                ' By default Relations.Add also creates a unique constraint on Codigo_Auto and a
                ' foreign key on Codigo. A line without a loaded header, or a duplicated header
                ' key, therefore throws and ends in the Catch.
                Dim relWorks As DataRelation = customersAndOrders.Relations.Add("relWorks",
                   customersAndOrders.Tables("DOCUMENTO_CB").Columns("Codigo_Auto"),
                   customersAndOrders.Tables("DOCUMENTO_LN").Columns("Codigo"))

                Call Me.AdvTree1.Nodes.Clear()
                ' BeginUpdate stops the tree from redrawing for each added node until EndUpdate.
                Me.AdvTree1.BeginUpdate()

                Dim customerRow As DataRow
                ' Headers arrive in intnumero order from the query and become top-level nodes in
                ' that order.
                For Each customerRow In customersAndOrders.Tables("DOCUMENTO_CB").Rows
                    Dim row As DevComponents.AdvTree.Node
                    ' The header text is the code, a tab, then the first ten characters of the
                    ' emission date's text and the client name, each preceded by ten spaces. A
                    ' date text shorter than ten characters makes Substring throw, which ends the
                    ' fill in the Catch.
                    row = New DevComponents.AdvTree.Node(customerRow("Codigo").ToString() + Chr(9) + "          " + customerRow("DataEmissao").ToString().Substring(0, 10) + "          " + customerRow("Nome_Cliente").ToString(), Normal)
                    Me.AdvTree1.Nodes.Add(row)
                    ' Count of lines, and count of lines given an invoice code. The comparison
                    ' after the inner loop uses both to pick the header's colour.
                    Dim TotalLinhas As Integer = 0
                    Dim TotalLinhasConTransporte As Integer = 0
                    Dim MyRows As DataRow() = customerRow.GetChildRows(relWorks)
                    Dim MyRow As DataRow
                    For Each MyRow In MyRows
                        ' Set True as soon as one path below finds an invoice code. It stops later
                        ' paths from looking again and decides the red style at the end.
                        Dim Continuar As Boolean = False
                        TotalLinhas += 1
                        Dim row2 As DevComponents.AdvTree.Node
                        row2 = New DevComponents.AdvTree.Node(MyRow("Descricao").ToString(), Normal)
                        ' The first two cells always show the line's guide code and delivery note
                        ' code, and are empty when those are absent.
                        row2.Cells.Add(New DevComponents.AdvTree.Cell(MyRow("CodGT").ToString()))
                        row2.Cells.Add(New DevComponents.AdvTree.Cell(MyRow("CodGRM").ToString()))

                        ' A guide code takes precedence over the line's own invoice code: the
                        ' guide lookup is tried first, and the line's CodFT is used only later, as
                        ' a fallback when there is no delivery note code.
                        If Not MyRow("CodGT").ToString() = "" Then
                            'Tem Guia
                            Dim FT As String = Get_FT_From_GT(MyRow("Codigo_Auto").ToString())
                            row2.Cells.Add(New DevComponents.AdvTree.Cell(FT))
                            If Not FT = "" Then
                                row2.Style = NormalGreen
                                TotalLinhasConTransporte += 1
                                Continuar = True
                            End If
                        ElseIf Not MyRow("CodFT").ToString() = "" Then
                            'Tem Fatura
                            row2.Cells.Add(New DevComponents.AdvTree.Cell(MyRow("CodFT").ToString()))
                            ' A line with no guide code but with its own invoice code is shown
                            ' green and counted.
                            If Not MyRow("CodFT").ToString() = "" Then
                                row2.Style = NormalGreen
                                TotalLinhasConTransporte += 1
                                Continuar = True
                            End If
                        End If

                        ' With a delivery note code, the delivery note lookup runs only if nothing
                        ' has been found yet. After a failed guide lookup, its result goes into a
                        ' fourth cell, after the empty third one. Example: CodGT "G1" and CodGRM
                        ' "R1", where the guide lookup returns "" and the delivery lookup returns
                        ' "F5", gives cells G1, R1, "", F5 and a green line.
                        If Not MyRow("CodGRM").ToString() = "" Then
                            'Tem Guia Remessa
                            If Not Continuar = True Then
                                Dim FT As String = Get_FT_From_GRM(MyRow("Codigo_Auto").ToString())
                                row2.Cells.Add(New DevComponents.AdvTree.Cell(FT))
                                If Not FT = "" Then
                                    row2.Style = NormalGreen
                                    TotalLinhasConTransporte += 1
                                    Continuar = True
                                End If
                            End If
                        Else
                            ' Without a delivery note code, the line's own CodFT is the fallback.
                            If Not Continuar = True Then
                                ' With no guide code there is no third cell yet, so one is added,
                                ' even when CodFT is empty. With a guide code, the empty cell left
                                ' by the failed lookup is overwritten instead.
                                If MyRow("CodGT").ToString() = "" Then
                                    row2.Cells.Add(New DevComponents.AdvTree.Cell(MyRow("CodFT").ToString()))
                                Else
                                    row2.Cells(row2.Cells.Count - 1).Text = MyRow("CodFT").ToString()
                                End If
                                If Not MyRow("CodFT").ToString() = "" Then
                                    row2.Style = NormalGreen
                                    TotalLinhasConTransporte += 1
                                    Continuar = True
                                End If
                            End If
                        End If

                        ' The line is attached to its header here, and its style can still change
                        ' below.
                        row.Nodes.Add(row2)

                        ' Every line ends up either green or red. Normal stays only on headers
                        ' until the count check below.
                        If Continuar = False Then
                            'Só será vermelho se não tiver o enc guia.
                            row2.Style = NormalRed
                        End If

                        ' The icon is chosen by product type. Any other value, including an empty
                        ' one, leaves the node without an image.
                        Select Case MyRow("TpProd").ToString
                            Case "Serviço"
                                row2.Image = My.Resources.advancedsettings
                            Case "Livre"
                                row2.Image = My.Resources.livre1
                            Case "Produto"
                                row2.Image = My.Resources.exec1
                            Case "Deslocação"
                                row2.Image = My.Resources.Truck
                        End Select

                    Next

                    ' Example: 3 lines with 2 invoice codes found gives yellow, 3 of 3 gives
                    ' green, and 0 of 3 gives red. A header with no lines compares 0 with 0 and is
                    ' green.
                    If TotalLinhas = TotalLinhasConTransporte Then
                        row.Style = BoldGreen
                    ElseIf TotalLinhasConTransporte = 0 Then
                        row.Style = NormalBoldRed
                    Else
                        row.Style = BoldYellow
                    End If

                Next

                ' The tree redraws once, with all nodes added.
                Me.AdvTree1.EndUpdate()

            Catch ex As Exception

                ' A failure in the queries, the relation or the node building ends the fill here,
                ' and any nodes added before it stay in the tree.
                BrirobexComponents.MessageBox.Show("Erro ao preencher tabela de documentos!" & vbLf & vbCr & ex.Message.ToString(), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Try

            ' Placed after the Try block, so the cursor is restored after a failure as well.
            Cursor = Cursors.Arrow

        ElseIf RadioButton2.Checked = True Then
            'Guias de transporte
            Cursor = Cursors.WaitCursor
            ' Transport guides: the same six styles as the production orders branch, rebuilt for
            ' this click.
            Dim Normal As DevComponents.DotNetBar.ElementStyle
            Dim NormalBoldRed As DevComponents.DotNetBar.ElementStyle
            Dim NormalRed As DevComponents.DotNetBar.ElementStyle
            Dim BoldGreen As DevComponents.DotNetBar.ElementStyle
            Dim NormalGreen As DevComponents.DotNetBar.ElementStyle
            Dim BoldYellow As DevComponents.DotNetBar.ElementStyle

            'Estilos
            Call Me.AdvTree1.Nodes.Clear()
            ' Old styles are removed after the nodes that used them have been cleared.
            LimparEstilos()
            System.Windows.Forms.Application.DoEvents()
            AdvTree1.MultiSelect = False
            AdvTree1.DragDropEnabled = False

            NormalBoldRed = New DevComponents.DotNetBar.ElementStyle
            NormalBoldRed.TextColor = Color.Red
            NormalBoldRed.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5, FontStyle.Bold)
            NormalBoldRed.Name = "BoldRedStyle"
            AdvTree1.Styles.Add(NormalBoldRed)

            NormalRed = New DevComponents.DotNetBar.ElementStyle
            NormalRed.TextColor = Color.Red
            NormalRed.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5)
            NormalRed.Name = "NormalRedStyle"
            AdvTree1.Styles.Add(NormalRed)

            Normal = New DevComponents.DotNetBar.ElementStyle
            Normal.TextColor = Color.Black
            Normal.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5)
            Normal.Name = "Normal"
            AdvTree1.Styles.Add(Normal)

            BoldGreen = New DevComponents.DotNetBar.ElementStyle
            BoldGreen.TextColor = Color.LightGreen
            BoldGreen.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5, FontStyle.Bold)
            BoldGreen.Name = "BoldGreenStyle"
            AdvTree1.Styles.Add(BoldGreen)

            NormalGreen = New DevComponents.DotNetBar.ElementStyle
            NormalGreen.TextColor = Color.LightGreen
            NormalGreen.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5)
            NormalGreen.Name = "NormalGreenStyle"
            AdvTree1.Styles.Add(NormalGreen)

            BoldYellow = New DevComponents.DotNetBar.ElementStyle
            BoldYellow.TextColor = Color.Yellow
            BoldYellow.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5, FontStyle.Bold)
            BoldYellow.Name = "BoldYellowStyle"
            AdvTree1.Styles.Add(BoldYellow)
            EstilosCriados.AddRange({NormalBoldRed, NormalRed, Normal, BoldGreen, NormalGreen, BoldYellow})

            'Preech dados
            Try

                Dim ST As String = My.Settings.BrirobexConnectionString
                Dim sqlConnection1 As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(ST)
                ' Same window as the production orders query, and the lines query below
                ' must keep the same filter.
                Dim sqlDaCustomers As New System.Data.SqlClient.SqlDataAdapter("SELECT * FROM dbo.DOCUMENTO_CB where Tipo_Doc in ('8','9') and DataEmissao >= CONVERT(SMALLDATETIME, @DataInicio) AND DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, @DataFim))  order by intnumero", sqlConnection1)
                sqlDaCustomers.SelectCommand.Parameters.AddWithValue("@DataInicio", DtpData_Inicio.Value.Date)
                sqlDaCustomers.SelectCommand.Parameters.AddWithValue("@DataFim", DtpData_Fim.Value.Date)
                ' The header filter is repeated as a subquery, so each loaded line has its header
                ' for the relation below.
                Dim sqlDaOrders As New System.Data.SqlClient.SqlDataAdapter("SELECT * FROM dbo.DOCUMENTO_LN where Codigo in (SELECT Codigo_auto FROM dbo.DOCUMENTO_CB where Tipo_Doc in ('8','9') and DataEmissao >= CONVERT(SMALLDATETIME, @DataInicio) AND DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, @DataFim)))", sqlConnection1)
                sqlDaOrders.SelectCommand.Parameters.AddWithValue("@DataInicio", DtpData_Inicio.Value.Date)
                sqlDaOrders.SelectCommand.Parameters.AddWithValue("@DataFim", DtpData_Fim.Value.Date)
                Dim customersAndOrders As DataSet = New DataSet()

                sqlDaCustomers.Fill(customersAndOrders, "DOCUMENTO_CB")
                sqlDaOrders.Fill(customersAndOrders, "DOCUMENTO_LN")

                ' The default constraints apply here too, so any mismatch between the two queries
                ' throws into the Catch.
                Dim relWorks As DataRelation = customersAndOrders.Relations.Add("relWorks",
                   customersAndOrders.Tables("DOCUMENTO_CB").Columns("Codigo_Auto"),
                   customersAndOrders.Tables("DOCUMENTO_LN").Columns("Codigo"))

                Call Me.AdvTree1.Nodes.Clear()
                Me.AdvTree1.BeginUpdate()

                Dim customerRow As DataRow
                For Each customerRow In customersAndOrders.Tables("DOCUMENTO_CB").Rows
                    Dim row As DevComponents.AdvTree.Node
                    ' Same header text as for production orders: code, tab, first ten date
                    ' characters and client name.
                    row = New DevComponents.AdvTree.Node(customerRow("Codigo").ToString() + Chr(9) + "          " + customerRow("DataEmissao").ToString().Substring(0, 10) + "          " + customerRow("Nome_Cliente").ToString(), Normal)
                    Me.AdvTree1.Nodes.Add(row)
                    Dim TotalLinhas As Integer = 0
                    Dim TotalLinhasConTransporte As Integer = 0
                    Dim MyRows As DataRow() = customerRow.GetChildRows(relWorks)
                    Dim MyRow As DataRow
                    For Each MyRow In MyRows
                        Dim Continuar As Boolean = False
                        TotalLinhas += 1
                        Dim row2 As DevComponents.AdvTree.Node
                        ' Two blank cells take the places of the guide and delivery note columns
                        ' of the production orders view, so the invoice code is in the third cell
                        ' in all three views.
                        row2 = New DevComponents.AdvTree.Node(MyRow("Descricao").ToString(), Normal)
                        row2.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                        row2.Cells.Add(New DevComponents.AdvTree.Cell(" "))

                        ' Only the line's own invoice code counts here and no lookup is made.
                        ' Without an invoice code no third cell is added, and the line turns red
                        ' below.
                        If Not MyRow("CodFT").ToString() = "" Then
                            'Tem Fatura
                            row2.Cells.Add(New DevComponents.AdvTree.Cell(MyRow("CodFT").ToString()))
                            If Not MyRow("CodFT").ToString() = "" Then
                                row2.Style = NormalGreen
                                TotalLinhasConTransporte += 1
                                Continuar = True
                            End If
                        End If

                        row.Nodes.Add(row2)

                        If Continuar = False Then
                            'Só será vermelho se não tiver o enc guia.
                            row2.Style = NormalRed
                        End If

                        ' Same icon mapping as the production orders branch.
                        Select Case MyRow("TpProd").ToString
                            Case "Serviço"
                                row2.Image = My.Resources.advancedsettings
                            Case "Livre"
                                row2.Image = My.Resources.livre1
                            Case "Produto"
                                row2.Image = My.Resources.exec1
                            Case "Deslocação"
                                row2.Image = My.Resources.Truck
                        End Select

                    Next

                    ' Same rule: all lines with a code gives green, none gives red, some gives
                    ' yellow.
                    If TotalLinhas = TotalLinhasConTransporte Then
                        row.Style = BoldGreen
                    ElseIf TotalLinhasConTransporte = 0 Then
                        row.Style = NormalBoldRed
                    Else
                        row.Style = BoldYellow
                    End If

                Next

                Me.AdvTree1.EndUpdate()

            Catch ex As Exception

                ' Any failure ends the fill here, and nodes added before it remain in the tree.
                BrirobexComponents.MessageBox.Show("Erro ao preencher tabela de documentos!" & vbLf & vbCr & ex.Message.ToString(), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Try

            ' Restored whatever the outcome of the Try block.
            Cursor = Cursors.Arrow

        Else
            'Guias de remessa
            Cursor = Cursors.WaitCursor
            ' Delivery notes: the same style setup again, recreated for this click.
            Dim Normal As DevComponents.DotNetBar.ElementStyle
            Dim NormalBoldRed As DevComponents.DotNetBar.ElementStyle
            Dim NormalRed As DevComponents.DotNetBar.ElementStyle
            Dim BoldGreen As DevComponents.DotNetBar.ElementStyle
            Dim NormalGreen As DevComponents.DotNetBar.ElementStyle
            Dim BoldYellow As DevComponents.DotNetBar.ElementStyle

            'Estilos
            Call Me.AdvTree1.Nodes.Clear()
            ' Styles are removed only after the nodes that referenced them are gone.
            LimparEstilos()
            System.Windows.Forms.Application.DoEvents()
            AdvTree1.MultiSelect = False
            AdvTree1.DragDropEnabled = False

            NormalBoldRed = New DevComponents.DotNetBar.ElementStyle
            NormalBoldRed.TextColor = Color.Red
            NormalBoldRed.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5, FontStyle.Bold)
            NormalBoldRed.Name = "BoldRedStyle"
            AdvTree1.Styles.Add(NormalBoldRed)

            NormalRed = New DevComponents.DotNetBar.ElementStyle
            NormalRed.TextColor = Color.Red
            NormalRed.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5)
            NormalRed.Name = "NormalRedStyle"
            AdvTree1.Styles.Add(NormalRed)

            Normal = New DevComponents.DotNetBar.ElementStyle
            Normal.TextColor = Color.Black
            Normal.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5)
            Normal.Name = "Normal"
            AdvTree1.Styles.Add(Normal)

            BoldGreen = New DevComponents.DotNetBar.ElementStyle
            BoldGreen.TextColor = Color.LightGreen
            BoldGreen.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5, FontStyle.Bold)
            BoldGreen.Name = "BoldGreenStyle"
            AdvTree1.Styles.Add(BoldGreen)

            NormalGreen = New DevComponents.DotNetBar.ElementStyle
            NormalGreen.TextColor = Color.LightGreen
            NormalGreen.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5)
            NormalGreen.Name = "NormalGreenStyle"
            AdvTree1.Styles.Add(NormalGreen)

            BoldYellow = New DevComponents.DotNetBar.ElementStyle
            BoldYellow.TextColor = Color.Yellow
            BoldYellow.Font = New System.Drawing.Font(Me.AdvTree1.Font.FontFamily, 9.5, FontStyle.Bold)
            BoldYellow.Name = "BoldYellowStyle"
            AdvTree1.Styles.Add(BoldYellow)
            EstilosCriados.AddRange({NormalBoldRed, NormalRed, Normal, BoldGreen, NormalGreen, BoldYellow})

            'Preech dados
            Try

                Dim ST As String = My.Settings.BrirobexConnectionString
                Dim sqlConnection1 As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(ST)
                ' Same window, and the lines query below must keep the same Tipo_Doc 7
                ' filter.
                Dim sqlDaCustomers As New System.Data.SqlClient.SqlDataAdapter("SELECT * FROM dbo.DOCUMENTO_CB where Tipo_Doc = 7 and DataEmissao >= CONVERT(SMALLDATETIME, @DataInicio) AND DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, @DataFim))  order by intnumero", sqlConnection1)
                sqlDaCustomers.SelectCommand.Parameters.AddWithValue("@DataInicio", DtpData_Inicio.Value.Date)
                sqlDaCustomers.SelectCommand.Parameters.AddWithValue("@DataFim", DtpData_Fim.Value.Date)
                ' The lines query repeats the Tipo_Doc 7 header filter, so the relation finds a
                ' header for each line.
                Dim sqlDaOrders As New System.Data.SqlClient.SqlDataAdapter("SELECT * FROM dbo.DOCUMENTO_LN where Codigo in (SELECT Codigo_auto FROM dbo.DOCUMENTO_CB where Tipo_Doc = 7 and DataEmissao >= CONVERT(SMALLDATETIME, @DataInicio) AND DataEmissao < DATEADD(DAY, 1, CONVERT(SMALLDATETIME, @DataFim)))", sqlConnection1)
                sqlDaOrders.SelectCommand.Parameters.AddWithValue("@DataInicio", DtpData_Inicio.Value.Date)
                sqlDaOrders.SelectCommand.Parameters.AddWithValue("@DataFim", DtpData_Fim.Value.Date)
                Dim customersAndOrders As DataSet = New DataSet()

                sqlDaCustomers.Fill(customersAndOrders, "DOCUMENTO_CB")
                sqlDaOrders.Fill(customersAndOrders, "DOCUMENTO_LN")

                ' The same default constraints apply, so a line without a loaded header throws
                ' into the Catch.
                Dim relWorks As DataRelation = customersAndOrders.Relations.Add("relWorks",
                   customersAndOrders.Tables("DOCUMENTO_CB").Columns("Codigo_Auto"),
                   customersAndOrders.Tables("DOCUMENTO_LN").Columns("Codigo"))

                Call Me.AdvTree1.Nodes.Clear()
                Me.AdvTree1.BeginUpdate()

                Dim customerRow As DataRow
                For Each customerRow In customersAndOrders.Tables("DOCUMENTO_CB").Rows
                    Dim row As DevComponents.AdvTree.Node
                    ' Same header text as in the other two views.
                    row = New DevComponents.AdvTree.Node(customerRow("Codigo").ToString() + Chr(9) + "          " + customerRow("DataEmissao").ToString().Substring(0, 10) + "          " + customerRow("Nome_Cliente").ToString(), Normal)
                    Me.AdvTree1.Nodes.Add(row)
                    Dim TotalLinhas As Integer = 0
                    Dim TotalLinhasConTransporte As Integer = 0
                    Dim MyRows As DataRow() = customerRow.GetChildRows(relWorks)
                    Dim MyRow As DataRow
                    For Each MyRow In MyRows
                        Dim Continuar As Boolean = False
                        TotalLinhas += 1
                        Dim row2 As DevComponents.AdvTree.Node
                        row2 = New DevComponents.AdvTree.Node(MyRow("Descricao").ToString(), Normal)
                        ' Placeholder cells, as in the transport guide view, keep the invoice code
                        ' in the third cell.
                        row2.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                        row2.Cells.Add(New DevComponents.AdvTree.Cell(" "))

                        ' Continuar has just been set False for this line, so this block runs for
                        ' every line. The third cell is always added, and holds an empty string
                        ' when CodFT is empty.
                        If Not Continuar = True Then
                            row2.Cells.Add(New DevComponents.AdvTree.Cell(MyRow("CodFT").ToString()))
                            ' The line is green only when it carries its own invoice code; no
                            ' lookup is made for delivery notes.
                            If Not MyRow("CodFT").ToString() = "" Then
                                row2.Style = NormalGreen
                                TotalLinhasConTransporte += 1
                                Continuar = True
                            End If
                        End If

                        row.Nodes.Add(row2)

                        ' A line without its own invoice code is shown red.
                        If Continuar = False Then
                            'Só será vermelho se não tiver o enc guia.
                            row2.Style = NormalRed
                        End If

                        ' Same icon mapping by product type; other values leave the node without
                        ' an image.
                        Select Case MyRow("TpProd").ToString
                            Case "Serviço"
                                row2.Image = My.Resources.advancedsettings
                            Case "Livre"
                                row2.Image = My.Resources.livre1
                            Case "Produto"
                                row2.Image = My.Resources.exec1
                            Case "Deslocação"
                                row2.Image = My.Resources.Truck
                        End Select

                    Next

                    ' Same colour rule for the header, from the two counts.
                    If TotalLinhas = TotalLinhasConTransporte Then
                        row.Style = BoldGreen
                    ElseIf TotalLinhasConTransporte = 0 Then
                        row.Style = NormalBoldRed
                    Else
                        row.Style = BoldYellow
                    End If

                Next

                Me.AdvTree1.EndUpdate()

            Catch ex As Exception

                ' Failures are reported once for the whole fill, not per line.
                BrirobexComponents.MessageBox.Show("Erro ao preencher tabela de documentos!" & vbLf & vbCr & ex.Message.ToString(), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Try

            ' Restored after both success and failure.
            Cursor = Cursors.Arrow

        End If

    End Sub

    ' Styles added to AdvTree1 by the last filter, removed again before the next one.
    Private EstilosCriados As New System.Collections.Generic.List(Of DevComponents.DotNetBar.ElementStyle)

    ''' <summary>
    ''' Removes from AdvTree1 each style recorded by the previous click, disposes its font, then
    ''' empties the list. On the first click the list is empty and nothing happens. Each branch
    ''' calls it only after clearing the nodes.
    ''' </summary>
    Private Sub LimparEstilos()
        For Each estilo As DevComponents.DotNetBar.ElementStyle In EstilosCriados
            AdvTree1.Styles.Remove(estilo)
            If estilo.Font IsNot Nothing Then estilo.Font.Dispose()
        Next
        EstilosCriados.Clear()
    End Sub

    ''' <summary>
    ''' Looks for an invoice code on lines of transport guide documents (Tipo_Doc 8) that match the
    ''' given line on LARGURA, ALTURA, TpProd, CODOP and CodGT. Each value comes from a subquery on
    ''' the given Codigo_Auto, so if any of them is NULL on the given line the equality never holds
    ''' and the result is an empty string. After any error it shows a message and also returns "".
    ''' It is called once per production order line that has a guide code, with a new connection
    ''' each time.
    ''' </summary>
    Private Function Get_FT_From_GT(ByVal CodLinha As String)

        Dim cn As System.Data.SqlClient.SqlConnection = Nothing

        'Verifica se existe alguma guia de transporte para esta linha.
        Dim cmd As System.Data.SqlClient.SqlCommand

        Dim strRet As String = ""
        Dim strConnString As String = My.Settings.BrirobexConnectionString
        Try

            cn = New System.Data.SqlClient.SqlConnection(strConnString)


            cmd = New System.Data.SqlClient.SqlCommand()
            With cmd
                .CommandType = System.Data.CommandType.Text
                ' The last condition keeps only lines in transport guide documents, so the
                ' production order line passed in, which belongs to a Tipo_Doc 3 document, never
                ' matches itself.
                .CommandText = "select CODFT " _
                        + " from DOCUMENTO_LN " _
                        + " where LARGURA = (SELECT LARGURA FROM DOCUMENTO_LN WHERE Codigo_Auto = @CodLinha) AND ALTURA = (SELECT ALTURA FROM DOCUMENTO_LN WHERE Codigo_Auto = @CodLinha) AND TpProd  = (SELECT TpProd FROM DOCUMENTO_LN WHERE Codigo_Auto = @CodLinha) AND CODOP  = (SELECT CODOP FROM DOCUMENTO_LN WHERE Codigo_Auto = @CodLinha) AND CodGT   = (SELECT CodGT FROM DOCUMENTO_LN WHERE Codigo_Auto = @CodLinha) AND Codigo IN (SELECT Codigo_Auto FROM DOCUMENTO_CB WHERE Tipo_Doc = 8) "
                ' Bound once and used by all five subqueries.
                .Parameters.AddWithValue("@CodLinha", CodLinha)

                .Connection = cn
            End With

            ' Opened here and closed in Finally on both the success and the error path.
            cn.Open()
            ' ExecuteScalar returns the first column of the first row. With several matches only
            ' one is used, and no ORDER BY fixes which. With no match or a NULL invoice code the
            ' result is an empty string.
            strRet = Convert.ToString(cmd.ExecuteScalar())

        Catch ex As Exception

            ' The caller runs this lookup for each line in turn, so a recurring failure shows one
            ' message per line.
            BrirobexComponents.MessageBox.Show("Erro ao verificar código da factura na linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            strRet = ""

        Finally
            cn.Close()
        End Try


        ' An empty string, whether from no match or from an error, makes the caller treat the line
        ' as having no invoice found through this guide.
        Return strRet

    End Function

    ''' <summary>
    ''' The same lookup against lines of delivery note documents (Tipo_Doc 7), matching on CodGRM
    ''' instead of CodGT. It is reached only for a production order line with a delivery note code
    ''' for which no invoice has been found yet.
    ''' </summary>
    Private Function Get_FT_From_GRM(ByVal CodLinha As String)

        Dim cn As System.Data.SqlClient.SqlConnection = Nothing

        'Verifica se existe alguma guia de remessa para esta linha.
        Dim cmd As System.Data.SqlClient.SqlCommand

        Dim strRet As String = ""
        Dim strConnString As String = My.Settings.BrirobexConnectionString
        Try

            cn = New System.Data.SqlClient.SqlConnection(strConnString)


            cmd = New System.Data.SqlClient.SqlCommand()
            With cmd
                .CommandType = System.Data.CommandType.Text
                ' Only lines of delivery note documents are matched, so the given production order
                ' line cannot match itself.
                .CommandText = "select CODFT " _
                        + " from DOCUMENTO_LN " _
                        + " where LARGURA = (SELECT LARGURA FROM DOCUMENTO_LN WHERE Codigo_Auto = @CodLinha) AND ALTURA = (SELECT ALTURA FROM DOCUMENTO_LN WHERE Codigo_Auto = @CodLinha) AND TpProd  = (SELECT TpProd FROM DOCUMENTO_LN WHERE Codigo_Auto = @CodLinha) AND CODOP  = (SELECT CODOP FROM DOCUMENTO_LN WHERE Codigo_Auto = @CodLinha) AND CodGRM   = (SELECT CodGRM FROM DOCUMENTO_LN WHERE Codigo_Auto = @CodLinha) AND Codigo IN (SELECT Codigo_Auto FROM DOCUMENTO_CB WHERE Tipo_Doc = 7) "
                ' One parameter serves all five subqueries.
                .Parameters.AddWithValue("@CodLinha", CodLinha)

                .Connection = cn
            End With

            ' Opened here and closed in Finally whether the query succeeds or fails.
            cn.Open()
            ' First row only. No match or a NULL invoice code gives an empty string.
            strRet = Convert.ToString(cmd.ExecuteScalar())

        Catch ex As Exception

            ' Shown once for each line whose lookup fails, since the caller loops over the lines.
            BrirobexComponents.MessageBox.Show("Erro ao verificar código da factura na linha!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            strRet = ""

        Finally
            cn.Close()
        End Try


        ' An empty string tells the caller that nothing was found, and the line stays red unless
        ' another path set Continuar.
        Return strRet

    End Function

End Class
