' Steps through a critical path calculation, running one stage or one activity per click. The
' state is the first button's caption, which is a fixed lookup prefix plus SharedState's Start,
' ForwardPass, BackwardPass or CriticalPath caption; each branch moves it on to the next.
' Activities are numbered 1 to ItemCount and use grid rows of the same numbers. Result columns 1
' to 5 receive early start, early finish, late start, late finish and total float. The forward
' pass fills ColumnStarts and BottomLeftValues in ascending order, and the backward pass fills
' BottomRightValues and LateStart in descending order. LastIndex carries the current activity
' between clicks, while the second list shows each computation step by step.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
    Partial Public Class MainForm6
        Inherits Form

        ''' <summary>
        ''' Handles one click of the stepping button and picks the stage by matching the current
        ''' caption. Stages therefore run only in Start, forward, backward, critical-path order, and
        ''' a failed validation leaves the caption at Start.
        ''' </summary>
        Private Sub RunCriticalPathStep(ByVal sender As Object, ByVal e As EventArgs)
            ' driver records which predecessor or successor set the current maximum or minimum, so
            ' the explanation lines can rebuild the winning term; as a local it starts at 0 on
            ' every click.
            Dim activity, peer, linkNo, driver, isolatedFound As Integer
            ' linked is indexed by activity number from 1 and holds 1 for an activity that has any
            ' predecessor or successor.
            Dim linked(20) As Integer
            Dim message As String

            If CompareStrings(GetButtonText(GetButton1(Me)), ConcatStrings(LookupString(5418), SharedState.StartCaption), False) = 0 Then
                ResetGantt(ReadGanttView(Me))
                RefreshGantt(ReadGanttView(Me))
                ' Start stage: all four schedule arrays are cleared to 0, so the forward-pass
                ' maximum starts from 0 and no values from an earlier run remain.
                _columnCount = 0
                For activity = 1 To ItemCount
                    ColumnStarts(activity) = 0.0F
                    BottomLeftValues(activity) = 0.0F
                    LateStart(activity) = 0.0F
                    BottomRightValues(activity) = 0.0F
                Next
                RefreshControl(ReadResultPanel(Me))
                _showLabels = False
                LastIndex = 0
                ClearGrid(ReadResultPanel(Me))
                FillGridCells()
                ' Each column gets an equal share of the grid's client width, for example 600
                ' pixels over 6 columns gives 100 each, and both fixed and normal text are
                ' centred.
                For activity = 0 To GetColumnCount(GetGridColumns(ReadResultPanel(Me))) - 1
                    Dim column As Object = GetColumnAt(GetGridColumns(ReadResultPanel(Me)), activity)
                    Dim gridSize As Size = GetClientSize(ReadResultPanel(Me))
                    SetColumnWidth(column, CInt(RoundValue(gridSize.Width / GetColumnCount(GetGridColumns(ReadResultPanel(Me))))))
                    SetRowColTextAlign(GetColumnAt(GetGridColumns(ReadResultPanel(Me)), activity), TextAlignEnum.CenterCenter)
                    SetRowColFixedTextAlign(GetColumnAt(GetGridColumns(ReadResultPanel(Me)), activity), TextAlignEnum.CenterCenter)
                Next
                Dim resultGrid As C1FlexGrid = CType(ReadResultPanel(Me), C1FlexGrid)
                ' Row 0 across all columns is the header and gets the accent back colour with blue
                ' text.
                Dim headerRange As CellRange = GetCellRange13(resultGrid, 0, 0, 0, GetColumnCount(GetGridColumns(resultGrid)) - 1)
                SetCellStyleBackColor(headerRange.StyleNew, FlexGridHelpers.AccentColor)
                SetCellForeColor(headerRange.StyleNew, GetBlue())
                SetControlVisible(ReadSecondList(Me), True)

                ' Predecessors must come before the activity itself
                For activity = 1 To ItemCount
                    ' Durations(activity) is used as the number of entries in PredecessorTable for
                    ' that activity. Every predecessor number must be lower than the activity's
                    ' own, which lets the forward pass go in ascending order and the backward pass
                    ' in descending order with every needed value already computed. For example,
                    ' activity 3 listing predecessor 3 or 5 stops the run here.
                    For peer = 1 To UiDefaults.Durations(activity)
                        If UiDefaults.PredecessorTable(activity, peer) >= activity Then
                            message = CStr(LookupString(176718))
                            ShowMessageBox(message, MsgBoxStyle.Critical, GetFormTitle(Me))
                            Exit Sub
                        End If
                    Next
                Next

                ' Every activity must be linked to another one
                For activity = 1 To ItemCount
                    ' An activity counts as linked if it has at least one predecessor (Durations)
                    ' or at least one successor (ChildCounts).
                    linked(activity) = 0
                    If UiDefaults.Durations(activity) > 0 Or UiDefaults.ChildCounts(activity) > 0 Then
                        linked(activity) = 1
                    End If
                Next
                isolatedFound = 0
                ' The message starts from a lookup text, and each isolated activity's label is
                ' appended directly with no separator added here. A single isolated activity is
                ' enough to abort the Start stage.
                message = CStr(LookupString(176878))
                For activity = 1 To ItemCount
                    If linked(activity) = 0 Then
                        isolatedFound = 1
                        message = CStr(ConcatStrings(message, UiDefaults.LabelTexts(activity)))
                    End If
                Next
                If isolatedFound = 1 Then
                    ShowMessageBox(message, MsgBoxStyle.OkOnly, Nothing)
                    Exit Sub
                End If

                ' Validation passed: the caption moves to the forward stage, and bild3 is called
                ' with 0 before any activity is processed.
                SetButtonText(GetButton1(Me), ConcatStrings(LookupString(5418), SharedState.ForwardPassCaption))
                bild3(0)

            ElseIf CompareStrings(GetButtonText(GetButton1(Me)), ConcatStrings(LookupString(5418), SharedState.ForwardPassCaption), False) = 0 Then
                ' Forward pass, one activity per click
                _columnCount = 1
                ' Forward click: LastIndex advances from 0, so the first click handles activity 1
                ' and each later click handles the next.
                _highlightLeftColumn = True
                LastIndex = LastIndex + 1
                bild3(LastIndex)
                ' The explanation list is cut to one row, so it shows only the current activity's
                ' steps.
                SetRowCollectionCount(GetGridRows(ReadSecondList(Me)), 1)
                ' An activity without predecessors starts at 0, and its early finish is that start
                ' plus Factors; for example, Factors 4 gives 0 and 4.
                If UiDefaults.Durations(LastIndex) = 0 Then
                    ColumnStarts(LastIndex) = 0.0F
                End If
                AddGridItem(ReadSecondList(Me), ConcatThreeStrings(SharedState.ActivityHeading, LookupString(2248), UiDefaults.LabelTexts(LastIndex)))
                If UiDefaults.Durations(LastIndex) = 0 Then
                    AddGridItem(ReadSecondList(Me), SharedState.NoPredecessorsText)
                    BottomLeftValues(LastIndex) = ColumnStarts(LastIndex) + UiDefaults.Factors(LastIndex)
                    SetGridCell(ReadResultPanel(Me), LastIndex, 1, FormatValue(ColumnStarts(LastIndex), ""))
                    Dim firstStartCell As CellRange = GetGridCellRange(ReadResultPanel(Me), LastIndex, 1)
                    SetCellStyleBackColor(firstStartCell.StyleNew, _colorPalette(1))
                    AddGridItem(ReadSecondList(Me), ConcatFourStrings(SharedState.EarlyStartLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(177004)))
                    AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.EarlyFinishLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(5690), FormatValue(BottomLeftValues(LastIndex), "")}))
                End If
                If UiDefaults.Durations(LastIndex) > 0 Then
                    AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.ComputeHeading, LookupString(2248), SharedState.EarlyStartLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(57464)}))
                End If
                ' Early start is the largest predecessor early finish plus lag, Slots(peer,
                ' LastIndex), compared against ColumnStarts, which the Start stage set to 0. For
                ' example, early finish 5 with lag 2 and early finish 6 with lag -1 give 7 and 5,
                ' so early start is 7 and driver is the first predecessor. Because the comparison
                ' begins at 0, the result never drops below 0.
                For linkNo = 1 To UiDefaults.Durations(LastIndex)
                    peer = UiDefaults.PredecessorTable(LastIndex, linkNo)
                    AddGridItem(ReadSecondList(Me), ConcatFourStrings(SharedState.PredecessorLabel, LookupString(2248), UiDefaults.LabelTexts(peer), LookupString(2656)))
                    ' A non-negative lag gets a joining text between the early finish and the lag.
                    ' A negative lag omits it, so the formatted value's own sign shows.
                    If UiDefaults.Slots(peer, LastIndex) >= 0.0F Then
                        AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.EarlyFinishLabel, LookupString(54468), UiDefaults.LabelTexts(peer), LookupString(50838), SharedState.LagLabel, LookupString(54468), UiDefaults.LabelTexts(peer), LookupString(5734), UiDefaults.LabelTexts(LastIndex), LookupString(5690), FormatValue(BottomLeftValues(peer), ""), LookupString(50796), FormatValue(UiDefaults.Slots(peer, LastIndex), ""), LookupString(44742), FormatValue(BottomLeftValues(peer) + UiDefaults.Slots(peer, LastIndex), "")}))
                    Else
                        AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.EarlyFinishLabel, LookupString(54468), UiDefaults.LabelTexts(peer), LookupString(50838), SharedState.LagLabel, LookupString(54468), UiDefaults.LabelTexts(peer), LookupString(5734), UiDefaults.LabelTexts(LastIndex), LookupString(5690), FormatValue(BottomLeftValues(peer), ""), FormatValue(UiDefaults.Slots(peer, LastIndex), ""), LookupString(44742), FormatValue(BottomLeftValues(peer) + UiDefaults.Slots(peer, LastIndex), "")}))
                    End If
                    If BottomLeftValues(peer) + UiDefaults.Slots(peer, LastIndex) > ColumnStarts(LastIndex) Then
                        ColumnStarts(LastIndex) = BottomLeftValues(peer) + UiDefaults.Slots(peer, LastIndex)
                        driver = peer
                    End If
                    ' The early start cell is rewritten after each predecessor, so it always shows
                    ' the running maximum.
                    SetGridCell(ReadResultPanel(Me), LastIndex, 1, FormatValue(ColumnStarts(LastIndex), ""))
                    Dim startCell As CellRange = GetGridCellRange(ReadResultPanel(Me), LastIndex, 1)
                    SetCellStyleBackColor(startCell.StyleNew, _colorPalette(1))
                Next
                ' Early finish is early start plus Factors and goes to column 2; for example,
                ' early start 7 with Factors 3 gives 9.
                BottomLeftValues(LastIndex) = ColumnStarts(LastIndex) + UiDefaults.Factors(LastIndex)
                SetGridCell(ReadResultPanel(Me), LastIndex, 2, FormatValue(BottomLeftValues(LastIndex), ""))
                Dim finishCell As CellRange = GetGridCellRange(ReadResultPanel(Me), LastIndex, 2)
                SetCellStyleBackColor(finishCell.StyleNew, _colorPalette(2))
                If UiDefaults.Durations(LastIndex) > 0 Then
                    AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.EarlyStartLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(5690), FormatValue(ColumnStarts(LastIndex), "")}))
                    ' The explanation rebuilds the start from the driver's early finish plus lag
                    ' rather than reading ColumnStarts.
                    AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.EarlyFinishLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(5690), FormatValue(BottomLeftValues(driver) + UiDefaults.Slots(driver, LastIndex), ""), LookupString(50796), FormatValue(UiDefaults.Factors(LastIndex), ""), LookupString(44742), FormatValue(BottomLeftValues(LastIndex), "")}))
                End If
                ' After the last activity, LastIndex is set one past ItemCount, so the first
                ' backward click brings it down to ItemCount.
                If LastIndex = ItemCount Then
                    SetButtonText(GetButton1(Me), ConcatStrings(LookupString(5418), SharedState.BackwardPassCaption))
                    LastIndex = ItemCount + 1
                End If

            ElseIf CompareStrings(GetButtonText(GetButton1(Me)), ConcatStrings(LookupString(5418), SharedState.BackwardPassCaption), False) = 0 Then
                ' Backward pass, one activity per click
                SetRowCollectionCount(GetGridRows(ReadSecondList(Me)), 1)
                ' When LastIndex is already 1, activity 1 was handled on the previous click, so
                ' this click only switches to the critical-path stage.
                If LastIndex = 1 Then
                    SetButtonText(GetButton1(Me), ConcatStrings(LookupString(5418), SharedState.CriticalPathCaption))
                Else
                    ' Backward click: LastIndex moves down by one per click, from ItemCount to 1.
                    LastIndex = LastIndex - 1
                    _highlightLeftColumn = False
                    bild3(LastIndex)
                    ' For an activity without successors, the user is asked for the late finish,
                    ' with the early finish passed as the default text. The reply goes through
                    ' DispatchSupportQuery. An empty result takes the early finish, a numeric one
                    ' is parsed, and any other text leaves BottomRightValues as it was.
                    If UiDefaults.ChildCounts(LastIndex) = 0 Then
                        ' _rowCount is set to -1 here and is later set to 0 whenever a late start
                        ' comes out negative.
                        _rowCount = -1
                        message = CStr(ShowInputBox(ToStringValue(ConcatStrings(SharedState.LateFinishPrompt, LookupString(2656))), ToStringValue(GetFormTitle(Me)), ToStringValue(BottomLeftValues(LastIndex)), -1, -1))
                        message = CStr(DispatchSupportQuery(message))
                        If CompareStrings(message, "", False) = 0 Then
                            BottomRightValues(LastIndex) = BottomLeftValues(LastIndex)
                        ElseIf IsNumericValue(message) Then
                            BottomRightValues(LastIndex) = ParseSingleText(message)
                        End If
                        SetGridCell(ReadResultPanel(Me), LastIndex, 4, FormatValue(BottomRightValues(LastIndex), ""))
                        Dim endCell As CellRange = GetGridCellRange(ReadResultPanel(Me), LastIndex, 4)
                        SetCellStyleBackColor(endCell.StyleNew, _colorPalette(4))
                    End If
                    AddGridItem(ReadSecondList(Me), ConcatThreeStrings(SharedState.ActivityHeading, LookupString(2248), UiDefaults.LabelTexts(LastIndex)))
                    If UiDefaults.ChildCounts(LastIndex) = 0 Then
                        AddGridItem(ReadSecondList(Me), SharedState.NoSuccessorsText)
                        AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.LateFinishLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(5690), FormatValue(BottomRightValues(LastIndex), "")}))
                        AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.LateStartLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(5690), FormatValue(BottomRightValues(LastIndex) - UiDefaults.Factors(LastIndex), "")}))
                    End If
                    If UiDefaults.ChildCounts(LastIndex) > 0 Then
                        ' With successors, late finish starts at 9999999, so the first successor's
                        ' value always replaces it. It ends as the smallest successor late start
                        ' minus lag, Slots(LastIndex, peer). For example, late start 10 with lag 2
                        ' and late start 9 with lag 0 give 8 and 9, so late finish is 8.
                        BottomRightValues(LastIndex) = 9999999.0F
                        AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.ComputeHeading, LookupString(2248), SharedState.LateFinishLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(57464)}))
                    End If
                    ' Ranks(LastIndex, k) lists the successors, and ChildCounts(LastIndex) gives
                    ' their number. Successors have higher numbers, so earlier backward clicks
                    ' have already set their LateStart.
                    For linkNo = 1 To UiDefaults.ChildCounts(LastIndex)
                        peer = UiDefaults.Ranks(LastIndex, linkNo)
                        AddGridItem(ReadSecondList(Me), ConcatFourStrings(SharedState.SuccessorLabel, LookupString(2248), UiDefaults.LabelTexts(peer), LookupString(2656)))
                        ' For a negative lag, the explanation uses a different joining text and
                        ' prints the lag negated, so a positive magnitude appears.
                        If UiDefaults.Slots(LastIndex, peer) >= 0.0F Then
                            AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.LateStartLabel, LookupString(54468), UiDefaults.LabelTexts(peer), LookupString(177014), SharedState.LagLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(5734), UiDefaults.LabelTexts(peer), LookupString(5690), FormatValue(LateStart(peer), ""), LookupString(33012), FormatValue(UiDefaults.Slots(LastIndex, peer), ""), LookupString(44742), FormatValue(LateStart(peer) - UiDefaults.Slots(LastIndex, peer), "")}))
                        Else
                            AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.LateStartLabel, LookupString(54468), UiDefaults.LabelTexts(peer), LookupString(177014), SharedState.LagLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(5734), UiDefaults.LabelTexts(peer), LookupString(5690), FormatValue(LateStart(peer), ""), LookupString(50796), FormatValue(UiDefaults.Slots(LastIndex, peer) * -1.0F, ""), LookupString(44742), FormatValue(LateStart(peer) - UiDefaults.Slots(LastIndex, peer), "")}))
                        End If
                        If LateStart(peer) - UiDefaults.Slots(LastIndex, peer) < BottomRightValues(LastIndex) Then
                            BottomRightValues(LastIndex) = LateStart(peer) - UiDefaults.Slots(LastIndex, peer)
                            driver = peer
                        End If
                        SetGridCell(ReadResultPanel(Me), LastIndex, 4, FormatValue(BottomRightValues(LastIndex), ""))
                        Dim lateFinishCell As CellRange = GetGridCellRange(ReadResultPanel(Me), LastIndex, 4)
                        SetCellStyleBackColor(lateFinishCell.StyleNew, _colorPalette(4))
                    Next
                    ' Late start is late finish minus Factors and goes to column 3; for example,
                    ' late finish 8 with Factors 3 gives 5.
                    LateStart(LastIndex) = BottomRightValues(LastIndex) - UiDefaults.Factors(LastIndex)
                    If LateStart(LastIndex) < 0.0F Then
                        _rowCount = 0
                    End If
                    SetGridCell(ReadResultPanel(Me), LastIndex, 3, FormatValue(LateStart(LastIndex), ""))
                    Dim lateStartCell As CellRange = GetGridCellRange(ReadResultPanel(Me), LastIndex, 3)
                    SetCellStyleBackColor(lateStartCell.StyleNew, _colorPalette(3))
                    If UiDefaults.ChildCounts(LastIndex) > 0 Then
                        AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.LateFinishLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(5690), FormatValue(BottomRightValues(LastIndex), "")}))
                        AddGridItem(ReadSecondList(Me), ConcatStrings(New String() {SharedState.LateStartLabel, LookupString(54468), UiDefaults.LabelTexts(LastIndex), LookupString(5690), FormatValue(LateStart(driver) - UiDefaults.Slots(LastIndex, driver), ""), LookupString(33012), FormatValue(UiDefaults.Factors(LastIndex), ""), LookupString(44742), FormatValue(LateStart(LastIndex), "")}))
                    End If
                End If

            ElseIf CompareStrings(GetButtonText(GetButton1(Me)), ConcatStrings(LookupString(5418), SharedState.CriticalPathCaption), False) = 0 Then
                ' Total float and critical activities
                Dim floatColumn As CellRange = GetCellRange13(ReadResultPanel(Me), 1, 5, ItemCount, 5)
                ' Critical-path stage: column 5 is tinted across rows 1 to ItemCount before the
                ' floats are written.
                SetCellStyleBackColor(floatColumn.StyleNew, GetAliceBlueColor())
                ' Despite its name, _maxValue starts at 99999 and ends as the smallest total
                ' float. Each activity's total float is LateStart minus ColumnStarts; for example,
                ' late start 5 and early start 5 give 0.
                _maxValue = 99999.0F
                For activity = 1 To ItemCount
                    SetGridCell(ReadResultPanel(Me), activity, 5, FormatValue(LateStart(activity) - ColumnStarts(activity), ""))
                    TotalFloat(activity) = LateStart(activity) - ColumnStarts(activity)
                    If TotalFloat(activity) < _maxValue Then
                        _maxValue = TotalFloat(activity)
                    End If
                Next
                For activity = 1 To ItemCount
                    ' Every activity whose float exactly equals that minimum gets the named grid
                    ' style, so all ties are marked. The minimum need not be 0; if an entered late
                    ' finish was below the early finish, every float can be negative.
                    If TotalFloat(activity) = _maxValue Then
                        Dim floatCell As CellRange = GetCellRange13(ReadResultPanel(Me), activity, 5, activity, 5)
                        floatCell.Style = CType(GetCellStyleByName(GetGridStyles(ReadResultPanel(Me)), LookupString(42252)), CellStyle)
                    End If
                Next
                ' _showLabels is true only in this stage, and bild3 is called with 0 both before
                ' and after gantt().
                _showLabels = True
                bild3(0)
                For activity = 1 To ItemCount
                    ' EarlyStart and Finish receive copies of the forward-pass results before
                    ' gantt() is called.
                    EarlyStart(activity) = ColumnStarts(activity)
                    Finish(activity) = BottomLeftValues(activity)
                Next
                gantt()
                ' The view switches to tab page 1, and the caption returns to Start, so the next
                ' click begins a new run.
                SelectTabPage(ReadTabControl(Me), 1)
                SetButtonText(GetButton1(Me), ConcatStrings(LookupString(5418), SharedState.StartCaption))
                bild3(0)
            End If
        End Sub
    End Class
End Namespace
