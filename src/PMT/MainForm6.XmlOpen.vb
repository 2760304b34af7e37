' Loads a project from an XML file into the shared UiDefaults arrays, then rebuilds the form's
' grids and Gantt view from them. OpenXMLFile first clears the Slots matrix, the buffers and the
' Gantt view, and only then loads the document. It rejects the file with an error message unless
' the root node and its first child carry expected names. The first child's name selects one of
' two reading layouts, which fill per-item labels, factors and sizes plus a link table of index
' pairs. Successor and predecessor lists are built from the links and drive the system grid before
' bild3 is called.
Imports System.Xml
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
    Partial Public Class MainForm6
        Inherits Form

        Public Sub OpenXMLFile(Pfaddateiname As String)
            Dim xmlD1 As XmlDocument
            Dim xmlKn2 As XmlNode
            Dim index, linkIndex, position As Integer
            Dim formatKey1, formatKey2, formatKey3, formatKey4, formatName, factorText As String
            Dim systemGrid As C1FlexGrid
            Dim headerRange As CellRange
            Dim systemPanel As Object

            xmlD1 = New XmlDocument()
            xmlKn2 = Nothing
            ' Zeroes Slots for indices 1 to 20 in both dimensions, so a link read later without a
            ' value in its fourth child keeps 0.
            For index = 1 To 20
                For linkIndex = 1 To 20
                    SetSingleArrayItem(UiDefaults.Slots, index, linkIndex, 0.0F)
                Next
            Next
            ResetBuffers()
            ResetGantt(ReadGanttView(Me))
            RefreshGantt(ReadGanttView(Me))
            LoadXmlFile(xmlD1, Pfaddateiname)
            ' The node at position 1 of the document's children must match the expected name, or
            ' the load stops here. The buffers, Gantt view and Slots have already been cleared, so
            ' a rejected file still leaves the previous state reset.
            If CompareStrings(GetXmlNodeName(GetXmlNodeAt(GetChildNodes(xmlD1), 1)), LookupString(26306), False) <> 0 Then
                ShowMessageBox(LookupString(26370), MsgBoxStyle.Critical, GetFormTitle(Me))
                Exit Sub
            End If

            ' Four accepted format names come from the localized string table and are used only
            ' for comparison.
            formatKey1 = CStr(LookupString(53980))
            formatKey2 = CStr(LookupString(53992))
            formatKey3 = CStr(LookupString(53954))
            formatKey4 = CStr(LookupString(175918))
            ' The first child of the root node must match one of the four format names; any other
            ' name produces the same error message and exit.
            If Not (CompareStrings(GetXmlNodeName(GetXmlNodeAt(GetChildNodes(GetXmlNodeAt(GetChildNodes(xmlD1), 1)), 1)), formatKey2, False) = 0 Or
                    CompareStrings(GetXmlNodeName(GetXmlNodeAt(GetChildNodes(GetXmlNodeAt(GetChildNodes(xmlD1), 1)), 1)), formatKey1, False) = 0 Or
                    CompareStrings(GetXmlNodeName(GetXmlNodeAt(GetChildNodes(GetXmlNodeAt(GetChildNodes(xmlD1), 1)), 1)), formatKey3, False) = 0 Or
                    CompareStrings(GetXmlNodeName(GetXmlNodeAt(GetChildNodes(GetXmlNodeAt(GetChildNodes(xmlD1), 1)), 1)), formatKey4, False) = 0) Then
                ShowMessageBox(LookupString(26370), MsgBoxStyle.Critical, GetFormTitle(Me))
                Exit Sub
            End If

            ' formatName picks the branch. formatKey1 uses fixed query paths. The other three
            ' share a branch whose paths are built by wrapping formatName between two fixed
            ' pieces.
            formatName = CStr(GetXmlNodeName(GetXmlNodeAt(GetChildNodes(GetXmlNodeAt(GetChildNodes(xmlD1), 1)), 1)))
            factorText = ""
            If CompareStrings(formatName, LookupString(53980), False) = 0 Then
                xmlKn2 = CType(SelectXmlNode(GetDocumentElement(xmlD1), LookupString(175930)).Item(0), XmlNode)
                ' The count node's inner text is the item count. A count above 30, for example 31,
                ' shows an error and exits after the earlier resets have already run.
                xmlKn2 = CType(SelectXmlNode(GetDocumentElement(xmlD1), ConcatThreeStrings(LookupString(176046), formatName, LookupString(176114))).Item(0), XmlNode)
                If ParseIntegerText(GetXmlInnerText(xmlKn2)) > 30 Then
                    ShowMessageBox(LookupString(176158), MsgBoxStyle.Critical, GetFormTitle(Me))
                    Exit Sub
                End If
                ' MaxIndex and ItemCount both take the count, and the count is shown in the Np
                ' box.
                UiDefaults.MaxIndex = ParseIntegerText(GetXmlInnerText(xmlKn2))
                ItemCount = UiDefaults.MaxIndex
                SetTextBoxText(GetNpBox(Me), FormatValue(ItemCount, LookupString(2254)))
                ' Each item node is read by child position: 0 is the index, 1 the label (trimmed),
                ' 2 the factor text passed through DispatchSupportQuery before parsing as Single,
                ' 3 and 4 the two size entries. The index comes from the file rather than from
                ' node order, so items may appear in any order, and nothing here catches a
                ' failure.
                For Each xmlKn2 In SelectXmlNode(GetDocumentElement(xmlD1), LookupString(176238))
                    index = ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 0)))
                    UiDefaults.LabelTexts(index) = TrimText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 1)))
                    factorText = CStr(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 2)))
                    factorText = CStr(DispatchSupportQuery(factorText))
                    UiDefaults.Factors(index) = ParseSingleText(factorText)
                    SetArrayItem(UiDefaults.Sizes, index, 1, ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 3))))
                    SetArrayItem(UiDefaults.Sizes, index, 2, ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 4))))
                Next
                ' LinkCount restarts at 0 and each link node is stored at the next 1-based row.
                ' Children 1 and 2 give the from and to indices, and child 0 is not read.
                UiDefaults.LinkCount = 0
                For Each xmlKn2 In SelectXmlNode(GetDocumentElement(xmlD1), LookupString(176342))
                    UiDefaults.LinkCount += 1
                    SetArrayItem(UiDefaults.LinkTable, UiDefaults.LinkCount, 1, ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 1))))
                    SetArrayItem(UiDefaults.LinkTable, UiDefaults.LinkCount, 2, ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 2))))
                    ' An optional fourth child is stored in Slots at the from and to indices. A
                    ' value that fails to parse is ignored, leaving the 0 written at the start.
                    If GetXmlNodeAt(GetChildNodes(xmlKn2), 3) IsNot Nothing Then
                        Try
                            SetSingleArrayItem(UiDefaults.Slots, GetArrayItem(UiDefaults.LinkTable, UiDefaults.LinkCount, 1), GetArrayItem(UiDefaults.LinkTable, UiDefaults.LinkCount, 2), ParseSingleText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 3))))
                        Catch ex As Exception
                        End Try
                    End If
                Next
            ElseIf CompareStrings(formatName, formatKey2, False) = 0 OrElse
                   CompareStrings(formatName, formatKey3, False) = 0 OrElse
                   CompareStrings(formatName, formatKey4, False) = 0 Then
                ' Same count rule as the first layout: the value above 30 is rejected and
                ' otherwise becomes MaxIndex and ItemCount.
                xmlKn2 = CType(SelectXmlNode(GetDocumentElement(xmlD1), ConcatThreeStrings(LookupString(176046), formatName, LookupString(176114))).Item(0), XmlNode)
                If ParseIntegerText(GetXmlInnerText(xmlKn2)) > 30 Then
                    ShowMessageBox(LookupString(176158), MsgBoxStyle.Critical, GetFormTitle(Me))
                    Exit Sub
                End If
                UiDefaults.MaxIndex = ParseIntegerText(GetXmlInnerText(xmlKn2))
                ItemCount = UiDefaults.MaxIndex
                SetTextBoxText(GetNpBox(Me), FormatValue(ItemCount, LookupString(2254)))
                ' Item nodes for this layout are wrapped in a Try. A node that throws is skipped,
                ' but any fields it assigned before the failure stay set.
                For Each xmlKn2 In SelectXmlNode(GetDocumentElement(xmlD1), ConcatThreeStrings(LookupString(176046), formatName, LookupString(176432)))
                    Try
                        If CompareStrings(formatName, formatKey1, False) = 0 Then
                            index = ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 0)))
                            UiDefaults.LabelTexts(index) = TrimText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 1)))
                            factorText = CStr(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 2)))
                            factorText = CStr(DispatchSupportQuery(factorText))
                            UiDefaults.Factors(index) = ParseSingleText(factorText)
                            SetArrayItem(UiDefaults.Sizes, index, 1, ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 3))))
                            SetArrayItem(UiDefaults.Sizes, index, 2, ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 4))))
                        ElseIf CompareStrings(formatName, formatKey2, False) = 0 OrElse
                               CompareStrings(formatName, formatKey3, False) = 0 OrElse
                               CompareStrings(formatName, formatKey4, False) = 0 Then
                            index = ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 0)))
                            UiDefaults.LabelTexts(index) = TrimText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 1)))
                            factorText = CStr(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 2)))
                            factorText = CStr(DispatchSupportQuery(factorText))
                            UiDefaults.Factors(index) = ParseSingleText(factorText)
                            ' In this layout the two size entries come from children 6 and 7
                            ' instead of 3 and 4.
                            SetArrayItem(UiDefaults.Sizes, index, 1, ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 6))))
                            SetArrayItem(UiDefaults.Sizes, index, 2, ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 7))))
                        End If
                    Catch ex As Exception
                    End Try
                Next
                ' Links are read exactly as in the first layout, with the path built from
                ' formatName.
                UiDefaults.LinkCount = 0
                For Each xmlKn2 In SelectXmlNode(GetDocumentElement(xmlD1), ConcatThreeStrings(LookupString(176046), formatName, LookupString(176464)))
                    UiDefaults.LinkCount += 1
                    SetArrayItem(UiDefaults.LinkTable, UiDefaults.LinkCount, 1, ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 1))))
                    SetArrayItem(UiDefaults.LinkTable, UiDefaults.LinkCount, 2, ParseIntegerText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 2))))
                    If GetXmlNodeAt(GetChildNodes(xmlKn2), 3) IsNot Nothing Then
                        Try
                            SetSingleArrayItem(UiDefaults.Slots, GetArrayItem(UiDefaults.LinkTable, UiDefaults.LinkCount, 1), GetArrayItem(UiDefaults.LinkTable, UiDefaults.LinkCount, 2), ParseSingleText(GetXmlInnerText(GetXmlNodeAt(GetChildNodes(xmlKn2), 3))))
                        Catch ex As Exception
                        End Try
                    End If
                Next
            End If

            ' Successors of each activity
            For index = 1 To UiDefaults.MaxIndex
                ' ChildCounts(index) counts links whose from entry equals index, and row index of
                ' Ranks lists their to entries in link order. For example, links (1,2), (1,3) and
                ' (2,3) give ChildCounts(1)=2, Ranks(1,1)=2 and Ranks(1,2)=3.
                UiDefaults.ChildCounts(index) = 0
                position = 0
                For linkIndex = 1 To UiDefaults.LinkCount
                    If GetArrayItem(UiDefaults.LinkTable, linkIndex, 1) = index Then
                        UiDefaults.ChildCounts(index) += 1
                        position += 1
                        SetArrayItem(UiDefaults.Ranks, index, position, GetArrayItem(UiDefaults.LinkTable, linkIndex, 2))
                    End If
                Next
            Next

            ' Predecessors of each activity
            For index = 1 To UiDefaults.MaxIndex
                ' Durations(index) here receives the number of links pointing to index, and
                ' PredecessorTable row index lists their from entries. With the same links,
                ' Durations(3)=2, PredecessorTable(3,1)=1, PredecessorTable(3,2)=2 and
                ' Durations(1)=0.
                UiDefaults.Durations(index) = 0
                position = 0
                For linkIndex = 1 To UiDefaults.LinkCount
                    If GetArrayItem(UiDefaults.LinkTable, linkIndex, 2) = index Then
                        UiDefaults.Durations(index) += 1
                        position += 1
                        SetArrayItem(UiDefaults.PredecessorTable, index, position, GetArrayItem(UiDefaults.LinkTable, linkIndex, 1))
                    End If
                Next
            Next

            ' The result grid is cut to its header row, then grown to ItemCount+1 rows: row 0 for
            ' headers and one row per item.
            SetRowCollectionCount(GetGridRows(ReadResultPanel(Me)), 1)
            SetRowCollectionCount(GetGridRows(ReadResultPanel(Me)), ItemCount + 1)
            ClearGrid(ReadSystemPanel(Me), ClearFlags.Content)
            ClearGrid(ReadResultPanel(Me), ClearFlags.Content)
            ' The Np box is rewritten with an empty format string after the grids are cleared.
            SetTextBoxText(GetNpBox(Me), FormatValue(ItemCount, ""))
            ' The system grid gets ItemCount+1 rows and ItemCount+2 columns. Column 0 holds
            ' labels, column 1 factors, and columns from 2 on hold predecessors. For example, 4
            ' items give 5 rows and 6 columns, and columns 2 to 5 are centred by the loop below.
            SetRowCollectionCount(GetGridRows(ReadSystemPanel(Me)), ItemCount + 1)
            SetColumnCount(GetGridColumns(ReadSystemPanel(Me)), ItemCount + 2)
            systemGrid = CType(ReadSystemPanel(Me), C1FlexGrid)
            For index = 2 To GetColumnCount(GetGridColumns(systemGrid)) - 1
                SetRowColTextAlign(GetColumnAt(GetGridColumns(systemGrid), index), TextAlignEnum.CenterCenter)
                SetRowColFixedTextAlign(GetColumnAt(GetGridColumns(systemGrid), index), TextAlignEnum.CenterCenter)
            Next
            systemGrid = Nothing
            ResetGantt(ReadGanttView(Me))
            RefreshGantt(ReadGanttView(Me))

            ' Grid contents are written only when the count is positive. A zero count leaves empty
            ' grids, but bild3 still runs.
            If ItemCount > 0 Then
                SetRowCollectionCount(GetGridRows(ReadSecondList(Me)), 1)
                _columnCount = -1
                ' Pairs with EndGridUpdate below, so every system grid cell written in between
                ' shows after one update.
                BeginGridUpdate(ReadSystemPanel(Me))
                SetGridCell(ReadSystemPanel(Me), 0, 0, SharedState.CornerHeader)
                SetGridCell(ReadSystemPanel(Me), 0, 1, LookupString(125976))
                SetGridCell(ReadSystemPanel(Me), 0, 2, SharedState.SystemColumn2Header)
                For index = 1 To ItemCount
                    SetGridCell(ReadSystemPanel(Me), index, 0, UiDefaults.LabelTexts(index))
                Next

                SetGridCell(ReadResultPanel(Me), 0, 0, SharedState.CornerHeader)
                SetGridCell(ReadResultPanel(Me), 0, 1, ConcatStrings(SharedState.Column1Header, LookupString(175842)))
                SetGridCell(ReadResultPanel(Me), 0, 2, ConcatStrings(SharedState.Column2Header, LookupString(175842)))
                SetGridCell(ReadResultPanel(Me), 0, 3, ConcatStrings(SharedState.Column3Header, LookupString(175842)))
                SetGridCell(ReadResultPanel(Me), 0, 4, ConcatStrings(SharedState.Column4Header, LookupString(175842)))
                SetGridCell(ReadResultPanel(Me), 0, 5, ConcatStrings(SharedState.Column5Header, LookupString(175842)))
                For index = 1 To ItemCount
                    SetGridCell(ReadResultPanel(Me), index, 0, UiDefaults.LabelTexts(index))
                Next

                For index = 1 To ItemCount
                    SetGridCell(ReadSystemPanel(Me), index, 1, FormatValue(UiDefaults.Factors(index), LookupString(2440)))
                Next
                ' Rows 1 to ItemCount of the factor column, column 1, receive the info background
                ' colour.
                headerRange = GetCellRange13(ReadSystemPanel(Me), 1, 1, ItemCount, 1)
                SetCellStyleBackColor(headerRange.StyleNew, GetInfoColor())
                ' Predecessor k of an item goes to column k+1 and shows that predecessor's label.
                ' With the example links, item 3 shows the labels of items 1 and 2 in columns 2
                ' and 3.
                For index = 1 To ItemCount
                    For linkIndex = 1 To UiDefaults.Durations(index)
                        SetGridCell(ReadSystemPanel(Me), index, linkIndex + 1, UiDefaults.LabelTexts(GetArrayItem(UiDefaults.PredecessorTable, index, linkIndex)))
                    Next
                Next

                SetGridCell(ReadResultPanel(Me), 0, 0, SharedState.CornerHeader)
                SetGridCell(ReadResultPanel(Me), 0, 1, ConcatStrings(SharedState.Column1Header, LookupString(175842)))
                SetGridCell(ReadResultPanel(Me), 0, 2, ConcatStrings(SharedState.Column2Header, LookupString(175842)))
                SetGridCell(ReadResultPanel(Me), 0, 3, ConcatStrings(SharedState.Column3Header, LookupString(175842)))
                SetGridCell(ReadResultPanel(Me), 0, 4, ConcatStrings(SharedState.Column4Header, LookupString(175842)))
                SetGridCell(ReadResultPanel(Me), 0, 5, ConcatStrings(SharedState.Column5Header, LookupString(175842)))
                For index = 1 To ItemCount
                    SetGridCell(ReadResultPanel(Me), index, 0, UiDefaults.LabelTexts(index))
                Next

                ' The system grid takes focus and selects cell (1,1), the first factor cell,
                ' before the update ends.
                systemPanel = ReadSystemPanel(Me)
                FocusControl(systemPanel)
                SelectGridRange(systemPanel, 1, 1)
                EndGridUpdate(ReadSystemPanel(Me))
                ' The button caption is a localized prefix followed by SharedState.ButtonCaption.
                SetButtonText(GetButton1(Me), ConcatStrings(LookupString(5418), SharedState.ButtonCaption))
            End If
            ' bild3 runs after every load that passes the name and count checks; the early exits
            ' above skip it.
            bild3(0)
        End Sub
    End Class
End Namespace
