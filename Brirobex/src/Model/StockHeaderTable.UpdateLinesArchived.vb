' Recomputes the archived flag of stock headers linked to a given header's lines and, for
' returned-stock or damaged-stock notes, records on that header which inbound and outbound
' documents its lines came from. The main function checks the header, loads its lines and saves
' their count. For each line it then finds a related header and marks it archived only when every
' line of that header is archived. Any failed load or save logs the context's last exception and
' returns False at once. A private helper returns the last configuration record.
Imports Brirobex.Utils.Utils

Namespace Model

    Partial Public Class StockHeaderTable
        Inherits AbstractEntity


        ''' <summary>
        ''' Returns True on success. iCodesUpdated receives the comma-joined codes of the collected
        ''' inbound headers, but is set only for returned or damaged notes that produced at least
        ''' one code.
        ''' </summary>
        Public Function UpdateLinesAndRelatedIsArchived(ByVal stockHeader As StockHeaderTable, _
                                                        Optional ByRef iCodesUpdated As String = Nothing) As Boolean

            ' The header must have both keys, must have been loaded from the database and must not
            ' be deleted. Otherwise the function returns False without logging anything.
            If IsNothing(stockHeader.EntityId) _
            Or IsNothing(stockHeader.EntityId2) _
            Or IsNothing(stockHeader.EntityLastDatabaseLoad) _
            Or stockHeader.EntityIsDeleted Then
                Return False
            End If

            Dim lines As Dictionary(Of String, StockBodyTable) = stockHeader.GetLines()
            ' Nothing means the load failed. A header with no lines returns True before the Lines
            ' count is saved or anything else is touched.
            If IsNothing(lines) Then
                Me.ModelContext.LogException(Me.ModelContext.LastException)
                Return False
            ElseIf lines.Count = 0 Then
                Return True
            End If

            stockHeader.Lines = lines.Count
            ' Only the Lines column is written.
            If stockHeader.Save("Lines") = False Then
                Me.ModelContext.LogException(Me.ModelContext.LastException)
                Return False
            End If

            ' Each ID list is paired by index with its code list. The IDs give de-duplication, so
            ' the joined ID and code strings stay aligned and keep first-seen order.
            Dim iStockHeaderId As New List(Of Long)
            Dim iStockHeaderCode As New List(Of String)
            Dim iDocIDs As New List(Of Long)
            Dim iDocCodes As New List(Of String)
            Dim oDocIDs As New List(Of Long)
            Dim oDocCodes As New List(Of String)

            For Each line In lines.Values

                If stockHeader.DocTypeID = DocumentoCbTable.TipoDocumento.NotaEntradaStockDevolvido _
                Or stockHeader.DocTypeID = DocumentoCbTable.TipoDocumento.NotaStockDanificado Then
                    ' The line is reloaded as a separate entity through its IID, and that entity's
                    ' header is collected.
                    Dim pickingOBLine = New StockBodyTable(Me.ModelContext, line.IID, Nothing)
                    If pickingOBLine.Refresh() = False Then
                        Me.ModelContext.LogException(Me.ModelContext.LastException)
                        Return False
                    End If

                    Dim iStockHeader = pickingOBLine.GetStockHeader
                    If IsNothing(iStockHeader) Then
                        Me.ModelContext.LogException(Me.ModelContext.LastException)
                        Return False
                    ElseIf IsNothing(iStockHeader.EntityId) Then
                        Me.ModelContext.LogException(Me.ModelContext.LastException)
                        Return False
                    End If
                    If iStockHeaderId.Contains(iStockHeader.ID) = False Then
                        iStockHeaderId.Add(iStockHeader.ID)
                        iStockHeaderCode.Add(iStockHeader.Code)
                    End If

                    If iDocIDs.Contains(line.IDocID.Value) = False Then
                        iDocIDs.Add(line.IDocID.Value)
                        iDocCodes.Add(line.IDocCode)
                    End If

                    If oDocIDs.Contains(line.ODocID.Value) = False Then
                        oDocIDs.Add(line.ODocID.Value)
                        oDocCodes.Add(line.ODocCode)
                    End If
                End If

                Dim StockHeaderFromIline As StockHeaderTable = Nothing
                ' Lines of type I, B, R or A update their own header. Every other type updates the
                ' header reached through GetIStockHeader.
                If line.Type = "I" _
                Or line.Type = "B" _
                Or line.Type = "R" _
                Or line.Type = "A" Then
                    StockHeaderFromIline = line.GetStockHeader()
                Else
                    StockHeaderFromIline = line.GetIStockHeader()
                End If

                If IsNothing(StockHeaderFromIline) Then
                    Me.ModelContext.LogException(Me.ModelContext.LastException)
                    Return False
                End If

                Dim linesObject As Dictionary(Of String, StockBodyTable) = StockHeaderFromIline.GetLines()
                If IsNothing(linesObject) Then
                    Me.ModelContext.LogException(Me.ModelContext.LastException)
                    Return False
                ElseIf linesObject.Count = 0 Then
                    ' A related header with no lines is archived unconditionally.
                    StockHeaderFromIline.IsArchived = True
                Else
                    ' One unarchived line is enough. For example, lines archived True, False, True
                    ' stop at the second line and give IsArchived = False.
                    Dim allLinesAreArchived As Boolean = True
                    For Each rline In linesObject.Values
                        If rline.IsArchived = False Then
                            allLinesAreArchived = False
                            Exit For
                        End If
                    Next
                    StockHeaderFromIline.IsArchived = If(allLinesAreArchived, True, False)
                End If

                ' This runs once per line, so a header shared by several lines is recomputed and
                ' saved again each time. Only IsArchived is written.
                If StockHeaderFromIline.Save("IsArchived") = False Then
                    Me.ModelContext.LogException(Me.ModelContext.LastException)
                    Return False
                End If

            Next

            If stockHeader.DocTypeID = DocumentoCbTable.TipoDocumento.NotaEntradaStockDevolvido _
                Or stockHeader.DocTypeID = DocumentoCbTable.TipoDocumento.NotaStockDanificado Then

                If iStockHeaderCode.Count > 0 Then
                    iCodesUpdated = String.Join(",", iStockHeaderCode)
                End If

                If iDocIDs.Count > 0 Then
                    ' For example, doc IDs 12, 15, 12 collected from three lines give "12,15",
                    ' with the matching codes in the same order.
                    stockHeader.IFromDocIDs = String.Join(",", iDocIDs)
                    stockHeader.IFromDocCodes = String.Join(",", iDocCodes)
                    If stockHeader.Save("IFromDocIDs", "IFromDocCodes") = False Then
                        Me.ModelContext.LogException(Me.ModelContext.LastException)
                        Return False
                    End If
                End If
                If oDocIDs.Count > 0 Then
                    stockHeader.OFromDocIDs = String.Join(",", oDocIDs)
                    stockHeader.OFromDocCodes = String.Join(",", oDocCodes)
                    If stockHeader.Save("OFromDocIDs", "OFromDocCodes") = False Then
                        Me.ModelContext.LogException(Me.ModelContext.LastException)
                        Return False
                    End If
                End If
            End If

            Return True

        End Function

        ''' <summary>
        ''' Builds an entity context over configuration records and lists them all with no filter.
        ''' It returns Nothing when the list fails or is empty.
        ''' </summary>
        Private Function LoadConfiguracao() As ConfiguracoesTable

            Dim myCfgContex As New EntityContext(Of ConfiguracoesTable)(Me.ModelContext, _
                                                                        New ConfiguracoesTable(Me.ModelContext, Nothing, Nothing))

            Dim configList As Dictionary(Of String, ConfiguracoesTable) = myCfgContex.List(Nothing, Nothing)
            If IsNothing(configList) Then
                Return Nothing
            ElseIf configList.Count = 0 Then
                Return Nothing
            Else
                ' The result is the last value in the dictionary's enumeration order, not a record
                ' chosen by any key.
                Return configList.Values.Last()
            End If

        End Function


    End Class

End Namespace
