' Runs a step-by-step assignment of tasks to stations from one button, and the button's caption
' selects the stage. The calculate stage checks the task times and raises the cycle time to the
' longest task if needed. It then weights each task by the rule ticked in the menu, ranks tasks by
' descending weight with ties ordered by ascending task time, and opens station 1. Each
' next-station click either puts the best-ranked eligible task into the current station or, when
' none fits the remaining time, opens a new station with the full cycle time. Once all tasks are
' placed, a summary per station and a balance figure are shown, and the reset stage restores the
' input state. Form arrays carry the state between clicks: Priorities gates eligibility,
' HiddenFlags marks placed tasks, RowStates holds ranks, Thresholds holds each station's remaining
' time and ColorIndices records each task's station.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
    Partial Public Class flabgl
        Inherits Form

        ''' <summary>
        ''' The caption read at the start decides the branch, and each branch sets the caption for
        ''' the next click. The order is therefore calculate, then repeated next-station clicks,
        ''' then the result, then reset.
        ''' </summary>
        Private Sub CalculateClick(sender As Object, e As EventArgs) Handles Button1.Click
            Dim idx, jdx, task, best As Integer
            Dim limit, total As Single
            Dim groupStart(30) As Integer
            Dim first, lastIdx, swapA, swapB As Integer
            Dim line As String
            Dim found As Integer
            ' Static, so the ranking survives between clicks. Index 0 is never written and stays
            ' 0, which lets the grouping step reach the sentinel weight stored in LabelValues(0).
            Static sortedTasks(30) As Integer
            Dim order(30) As Integer
            Dim balance As Single
            Dim itemText As String
            Dim minRank As Single
            Dim chosen As Integer
            Dim caption As String
            Static runCount As Integer
            ' Static, but set back to False at the start of every next-station click before it is
            ' used.
            Static stationDone As Boolean
            Static assignedText As String
            Dim taskRange As CellRange
            Dim cellRange As CellRange
            Dim topRange As CellRange
            Dim rowRange As CellRange

            caption = GetButtonText(GetPrimaryButton(Me))
            If caption = GetLookupItem(5418) & SharedState.CalculateCaption Then
                ResetGrid(SharedState.SortingTitle)
                ' ShowValues is -1 before a run starts and again after reset, so the input checks
                ' and the copy into Priorities happen once per run.
                If ShowValues = -1 Then
                    If _maxIndex <= 0 Then Exit Sub
                    ActivateControl(GetAddFlow(Me))
                    ResetChartData()
                    For idx = 1 To _maxIndex
                        ' A task time of zero or less stops the whole calculation without a
                        ' message.
                        If UiDefaults.Factors(idx) <= 0 Then Exit Sub
                    Next
                    SetVisible(GetAddFlow(Me), True)
                    total = 0
                    For idx = 1 To _maxIndex
                        total += UiDefaults.Factors(idx)
                    Next
                    total = 0
                    ' total ends as the longest task time. A station can't hold a task longer than
                    ' the cycle time, so the cycle time is raised to it. Example: cycle time 8 and
                    ' longest task 10 give cycle time 10 and TopMargin = BottomMargin / 10.
                    For idx = 1 To _maxIndex
                        If UiDefaults.Factors(idx) > total Then
                            total = UiDefaults.Factors(idx)
                        End If
                    Next
                    If total > _threshold2 Then
                        _threshold2 = total
                        MsgBox(GetLookupItem(59238) & FormatValue(_threshold2, GetLookupItem(31726)) & GetLookupItem(59280), MsgBoxStyle.Exclamation, Me.Text)
                        TopMargin = BottomMargin / _threshold2
                        SetTextBoxText(GetQuantityBox(Me), FormatValue(TopMargin, GetLookupItem(59302)))
                        SetTextBoxText(GetCycleTimeBox(Me), FormatValue(_threshold2, GetLookupItem(59302)))
                    End If
                    ' The input grid is cut to two rows before the ranked rows are appended, so
                    ' rank r later sits at row r+1.
                    SetGridRowCount(GetRows(GetInputGrid(Me)), 2)
                    For idx = 1 To _maxIndex
                        ' Priorities starts as each task's Durations entry. A task can only be
                        ' assigned while its entry is 0, and each assignment lowers the entries of
                        ' the tasks listed under it in Ranks.
                        Priorities(idx) = UiDefaults.Durations(idx)
                    Next
                End If

                'Weight of each task by the selected priority rule
                If GetMenuItemChecked(GetRangwertMenuItem(Me)) And ShowValues = -1 Then
                    ' Weight is the task's own time plus the times of the tasks listed under it in
                    ' Ranks, up to its ChildCounts entry. Example: a time of 4 with listed tasks
                    ' of times 2 and 3 gives 9.
                    LabelValues(_maxIndex + 1) = 0
                    For idx = _maxIndex To 1 Step -1
                        LabelValues(idx) = UiDefaults.Factors(idx)
                        RowStates(idx) = idx
                        HiddenFlags(idx) = 0
                        For jdx = 1 To UiDefaults.ChildCounts(idx)
                            LabelValues(idx) = LabelValues(idx) + UiDefaults.Factors(UiDefaults.Ranks(idx, jdx))
                        Next
                    Next
                ElseIf GetMenuItemChecked(GetAnzahlNachfolgerMenuItem(Me)) And ShowValues = -1 Then
                    ' Coefficients starts as the identity matrix with -1 at each pair of a task
                    ' and a task listed under it, and SolveMatrix then works on it. The weight is
                    ' the number of positive entries in the task's row afterwards, minus one.
                    For idx = 1 To _maxIndex
                        PairFloatGrid(idx, 1) = 1
                        For jdx = 1 To _maxIndex
                            Coefficients(idx, jdx) = 0
                            If idx = jdx Then
                                Coefficients(idx, jdx) = 1
                            End If
                        Next
                    Next
                    For idx = 1 To _maxIndex
                        For jdx = 1 To UiDefaults.ChildCounts(idx)
                            best = UiDefaults.Ranks(idx, jdx)
                            Coefficients(idx, best) = -1
                        Next
                    Next
                    _stationCount = 1
                    SolveMatrix()
                    For idx = 1 To _maxIndex
                        HiddenFlags(idx) = 0
                        RowStates(idx) = 1
                        For jdx = 1 To _maxIndex
                            If Coefficients(idx, jdx) > 0 Then
                                LabelValues(idx) = LabelValues(idx) + 1
                            End If
                        Next
                        LabelValues(idx) = LabelValues(idx) - 1
                    Next
                ElseIf GetMenuItemChecked(GetPositionswertMenuItem(Me)) And ShowValues = -1 Then
                    ' Same matrix as the previous rule, but the weight adds up the task times of
                    ' every column that ends positive in the task's row.
                    For idx = 1 To _maxIndex
                        PairFloatGrid(idx, 1) = 1
                        For jdx = 1 To _maxIndex
                            Coefficients(idx, jdx) = 0
                            If idx = jdx Then
                                Coefficients(idx, jdx) = 1
                            End If
                        Next
                    Next
                    For idx = 1 To _maxIndex
                        For jdx = 1 To UiDefaults.ChildCounts(idx)
                            best = UiDefaults.Ranks(idx, jdx)
                            Coefficients(idx, best) = -1
                        Next
                    Next
                    _stationCount = 1
                    SolveMatrix()
                    For idx = 1 To _maxIndex
                        HiddenFlags(idx) = 0
                        RowStates(idx) = 1
                        For jdx = 1 To _maxIndex
                            If Coefficients(idx, jdx) > 0 Then
                                LabelValues(idx) = LabelValues(idx) + UiDefaults.Factors(jdx)
                            End If
                        Next
                    Next
                Else
                    ' With no rule ticked, the weight is just the task's own time.
                    For idx = 1 To _maxIndex
                        LabelValues(idx) = UiDefaults.Factors(idx)
                    Next
                End If

                'Order the tasks by descending weight
                For idx = 1 To _maxIndex
                    ' Selection pass: each round takes the highest weight not yet taken, and
                    ' because of >= a tie goes to the higher task number. The round number becomes
                    ' that task's rank in RowStates and sortedTasks.
                    limit = -1
                    For jdx = 1 To _maxIndex
                        If HiddenFlags(jdx) = 0 Then
                            If LabelValues(jdx) >= limit Then
                                best = jdx
                                limit = LabelValues(jdx)
                            End If
                        End If
                    Next
                    HiddenFlags(best) = -1
                    RowStates(best) = idx
                    sortedTasks(RowStates(best)) = best
                Next
                ' Sentinel weight for rank 0 (sortedTasks(0) is 0), so rank 1 always opens the
                ' first group. groupStart records each rank where the weight drops. Example:
                ' weights 9, 9, 7, 5, 5 by rank give groupStart(1..3) = 1, 3, 4.
                LabelValues(0) = 9999999
                jdx = 0
                For idx = 1 To _maxIndex
                    If LabelValues(sortedTasks(idx)) < LabelValues(sortedTasks(idx - 1)) Then
                        jdx = jdx + 1
                        groupStart(jdx) = idx
                    End If
                Next
                For idx = 0 To _maxIndex
                    order(idx) = idx
                Next

                'Within a group of equal weight order by task time
                task = 0
                Do
                    ' task counts groups here, not tasks, and the loop stops once it reaches
                    ' _maxIndex.
                    task = task + 1
                    If task = _maxIndex Then Exit Do
                    first = groupStart(task)
                    ' No group starts after the last one, so it ends at _maxIndex. groupStart
                    ' entries past the last group stay 0, which gives first = 0 and lastIdx = -1,
                    ' so those passes change nothing.
                    lastIdx = groupStart(task + 1) - 1
                    If first > 0 And lastIdx < 0 Then lastIdx = _maxIndex
                    ' Within ranks first..lastIdx, a selection sort puts the shortest task time
                    ' first. Example: ranks 1 and 2 both weigh 9 with times 5 and 3, so they are
                    ' swapped and the time-3 task becomes rank 1.
                    If first < lastIdx Then
                        For idx = first To lastIdx
                            limit = 9999999
                            found = 0
                            For jdx = idx To lastIdx
                                If UiDefaults.Factors(sortedTasks(jdx)) < limit Then
                                    best = jdx
                                    limit = UiDefaults.Factors(sortedTasks(jdx))
                                    found = -1
                                End If
                            Next
                            If found = -1 Then
                                swapA = sortedTasks(idx)
                                swapB = sortedTasks(best)
                                sortedTasks(idx) = swapB
                                sortedTasks(best) = swapA
                            End If
                        Next
                    End If
                Loop
                ' Ranks are rewritten after the swaps so that RowStates matches sortedTasks again.
                For idx = 1 To _maxIndex
                    jdx = sortedTasks(idx)
                    RowStates(jdx) = idx
                Next
                If ShowValues = -1 Then
                    For idx = 1 To _maxIndex
                        ' Each input row shows the task label, its weight and its rank.
                        AddGridItem(GetInputGrid(Me), UiDefaults.LabelTexts(sortedTasks(idx)) & GetLookupItem(5522) & FormatValue(LabelValues(sortedTasks(idx)), GetLookupItem(33018)) & GetLookupItem(5522) & ConvertToStr(idx))
                    Next
                End If

                'Start with the first station
                ShowValues = 0
                ' ShowValues 0 marks the ranking as done. _currentStation counts assigned tasks,
                ' not stations. ThresholdIndex is the station number, and Thresholds holds that
                ' station's remaining time, starting at the cycle time.
                ThresholdIndex = 1
                Thresholds(ThresholdIndex) = _threshold2
                _currentStation = 0
                For idx = 1 To _maxIndex
                    HiddenFlags(idx) = 0
                Next
                ' Inputs are locked so the cycle time and quantity can't change during a run.
                SetControlEnabled(GetQuantityBox(Me), False)
                SetControlEnabled(GetCycleTimeBox(Me), False)
                SetControlEnabled(GetTimeBox(Me), False)
                SetControlEnabled(GetNpBox(Me), False)
                SetButtonText(GetPrimaryButton(Me), GetLookupItem(5418) & SharedState.NextStationCaption)
                SetGridRowCount(GetRows(GetOutputGrid(Me)), 1)
                AddGridItem(GetOutputGrid(Me), GetLookupItem(59314) & FormatValue(ThresholdIndex, GetLookupItem(2254)))
                _highlightRange = GetGridCellRange(GetOutputGrid(Me), GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0, GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, GetGridColumnCount(GetGridCols(GetOutputGrid(Me))) - 1)
                SetCellStyleBackColor(_highlightRange.StyleNew, _rowColors(ThresholdIndex))
                itemText = GetLookupItem(59334)
                ' Lists the tasks that are eligible now: Priorities is 0, the task is not yet
                ' assigned and it is no longer than the remaining time. While itemText still
                ' equals its start text, no separator is added.
                For idx = 1 To _maxIndex
                    If Priorities(idx) = 0 And HiddenFlags(idx) = 0 And Thresholds(ThresholdIndex) >= UiDefaults.Factors(idx) Then
                        If itemText = GetLookupItem(59334) Then
                            itemText = itemText & UiDefaults.LabelTexts(idx)
                        Else
                            itemText = itemText & GetLookupItem(5734) & UiDefaults.LabelTexts(idx)
                        End If
                    End If
                Next
                bild3()
                ' The eligible list is appended only if the last output row does not already hold
                ' such a line.
                If InStr(ConvertToText(GetGridCell(GetOutputGrid(Me), GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0)), SharedState.ResultPrefix & GetLookupItem(2432)) = 0 Then
                    itemText = SharedState.ResultPrefix & GetLookupItem(2432) & itemText & GetLookupItem(59340)
                    AddGridItem(GetOutputGrid(Me), itemText)
                End If

            ElseIf caption = GetLookupItem(5418) & SharedState.NextStationCaption Then
                ' Tasks remain to be assigned; once _currentStation reaches _maxIndex the result
                ' branch runs instead.
                If _currentStation < _maxIndex Then
                    stationDone = False
                    SetGridRowCount(GetRows(GetProtocolGrid(Me)), 1)
                    assignedText = GetLookupItem(59334)
                    ' _stationCount serves only as the loop counter. At most one task is assigned
                    ' per click because the loop leaves once stationDone is set. When no task
                    ' fits, every pass finds nothing and the click falls through to opening a new
                    ' station.
                    For _stationCount = 1 To _maxIndex
                        If _currentStation >= _maxIndex Then Exit Sub
                        minRank = 30000
                        chosen = 0
                        ' Picks the eligible task with the lowest rank that fits into the
                        ' remaining time of the current station.
                        For idx = 1 To _maxIndex
                            If Priorities(idx) = 0 And HiddenFlags(idx) = 0 Then
                                If RowStates(idx) <= minRank And UiDefaults.Factors(idx) <= Thresholds(ThresholdIndex) Then
                                    chosen = idx
                                    minRank = RowStates(idx)
                                End If
                            End If
                        Next
                        If chosen > 0 Then
                            task = chosen
                            itemText = GetLookupItem(59334)
                            For idx = 1 To _maxIndex
                                If Priorities(idx) = 0 And HiddenFlags(idx) = 0 And Thresholds(ThresholdIndex) >= UiDefaults.Factors(idx) Then
                                    If itemText = GetLookupItem(59334) Then
                                        itemText = itemText & UiDefaults.LabelTexts(idx)
                                    Else
                                        itemText = itemText & GetLookupItem(5734) & UiDefaults.LabelTexts(idx)
                                    End If
                                End If
                            Next
                            bild3()
                            If InStr(ConvertToText(GetGridCell(GetOutputGrid(Me), GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0)), SharedState.ResultPrefix & GetLookupItem(2432)) = 0 Then
                                itemText = SharedState.ResultPrefix & GetLookupItem(2432) & itemText & GetLookupItem(59340)
                                AddGridItem(GetOutputGrid(Me), itemText)
                                cellRange = GetGridCellRange(GetOutputGrid(Me), GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0, GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0)
                                cellRange.Style = GetCellStyleByName(GetGridStyles(GetOutputGrid(Me)), GetLookupItem(59358))
                            End If

                            'Assign the task to the current station
                            Thresholds(ThresholdIndex) = Thresholds(ThresholdIndex) - UiDefaults.Factors(task)
                            ' The remaining time drops by the task time. Example: 10 left and a
                            ' task of 4 leave 6 for the next pick.
                            stationDone = True
                            HiddenFlags(task) = -1
                            If assignedText = GetLookupItem(59334) Then
                                assignedText = assignedText & UiDefaults.LabelTexts(task)
                            Else
                                assignedText = assignedText & GetLookupItem(5734) & UiDefaults.LabelTexts(task)
                            End If
                            _currentStation += 1
                            ColorIndices(task) = ThresholdIndex
                            ' Colours the task's input row (rank r at row r+1) in the station
                            ' colour and scrolls to it.
                            taskRange = GetGridCellRange(GetInputGrid(Me), RowStates(task) + 1, 0, RowStates(task) + 1, 2)
                            SetCellStyleBackColor(taskRange.StyleNew, _rowColors(ThresholdIndex))
                            SetGridTopRow(GetInputGrid(Me), RowStates(task) + 1)
                            AddGridItem(GetOutputGrid(Me), GetLookupItem(7834) & SharedState.TaskLabel & ConvertToStr(task) & GetLookupItem(59384) & FormatValue(UiDefaults.Factors(task), GetLookupItem(6572)) & GetLookupItem(44734) & SharedState.StationLabel & GetLookupItem(2248) & FormatValue(ThresholdIndex, GetLookupItem(2254)))
                            AddGridItem(GetOutputGrid(Me), GetLookupItem(7834) & SharedState.RemainingTimeLabel & GetLookupItem(2432) & FormatValue(Thresholds(ThresholdIndex), GetLookupItem(5492)))
                            runCount += 1
                            ' Each task listed under the assigned one moves one step closer to
                            ' eligible, and it can be picked once its entry reaches 0.
                            For jdx = 1 To UiDefaults.ChildCounts(task)
                                Priorities(UiDefaults.Ranks(task, jdx)) = Priorities(UiDefaults.Ranks(task, jdx)) - 1
                            Next
                        End If
                        bild3()
                        If stationDone Then Exit For
                    Next

                    ' After an assignment the eligible list is rebuilt with the new remaining
                    ' time. It is always appended and the grid is scrolled to it.
                    If stationDone Then
                        itemText = GetLookupItem(59334)
                        For idx = 1 To _maxIndex
                            If Priorities(idx) = 0 And HiddenFlags(idx) = 0 And Thresholds(ThresholdIndex) >= UiDefaults.Factors(idx) Then
                                If itemText = GetLookupItem(59334) Then
                                    itemText = itemText & UiDefaults.LabelTexts(idx)
                                Else
                                    itemText = itemText & GetLookupItem(5734) & UiDefaults.LabelTexts(idx)
                                End If
                            End If
                        Next
                        bild3()
                        itemText = SharedState.ResultPrefix & GetLookupItem(2432) & itemText & GetLookupItem(59340)
                        AddGridItem(GetOutputGrid(Me), itemText)
                        SetGridTopRow(GetOutputGrid(Me), GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1)
                        topRange = GetGridCellRange(GetOutputGrid(Me), GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0, GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0)
                        topRange.Style = GetCellStyleByName(GetGridStyles(GetOutputGrid(Me)), GetLookupItem(59358))
                    End If

                    'Protocol of all tasks
                    AddGridItem(GetProtocolGrid(Me), SharedState.ProtocolTaskHeader & GetLookupItem(5522) & SharedState.ProtocolPriorityHeader & GetLookupItem(5522) & SharedState.ProtocolStateHeader)
                    ' Protocol row per task: label and current Priorities value, with an extra
                    ' marker text for tasks already assigned.
                    For idx = 1 To _maxIndex
                        If HiddenFlags(idx) <> 0 Then
                            line = UiDefaults.LabelTexts(idx) & GetLookupItem(5522) & Priorities(idx).ToString() & GetLookupItem(59396)
                        Else
                            line = UiDefaults.LabelTexts(idx) & GetLookupItem(5522) & Priorities(idx).ToString()
                        End If
                        AddGridItem(GetProtocolGrid(Me), line)
                    Next

                    ' A station that just received a task stays open for the next click. A new
                    ' station is opened only on a click where nothing fit.
                    If stationDone Then Exit Sub
                    If _currentStation >= _maxIndex Then Exit Sub

                    'Open the next station
                    ThresholdIndex += 1
                    ' The new station starts empty with the full cycle time and takes its own row
                    ' colour from _rowColors.
                    Thresholds(ThresholdIndex) = _threshold2
                    SetGridRowCount(GetRows(GetOutputGrid(Me)), 1)
                    AddGridItem(GetOutputGrid(Me), GetLookupItem(59314) & FormatValue(ThresholdIndex, GetLookupItem(2254)))
                    rowRange = GetGridCellRange(GetOutputGrid(Me), GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0, GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, GetGridColumnCount(GetGridCols(GetOutputGrid(Me))) - 1)
                    SetCellStyleBackColor(rowRange.StyleNew, _rowColors(ThresholdIndex))
                    itemText = GetLookupItem(59334)
                    For idx = 1 To _maxIndex
                        If Priorities(idx) = 0 And HiddenFlags(idx) = 0 And Thresholds(ThresholdIndex) >= UiDefaults.Factors(idx) Then
                            If itemText = GetLookupItem(59334) Then
                                itemText = itemText & UiDefaults.LabelTexts(idx)
                            Else
                                itemText = itemText & GetLookupItem(5734) & UiDefaults.LabelTexts(idx)
                            End If
                        End If
                    Next
                    bild3()
                    If InStr(ConvertToText(GetGridCell(GetOutputGrid(Me), GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0)), SharedState.ResultPrefix & GetLookupItem(2432)) = 0 Then
                        itemText = SharedState.ResultPrefix & GetLookupItem(2432) & itemText & GetLookupItem(59340)
                        AddGridItem(GetOutputGrid(Me), itemText)
                        rowRange = GetGridCellRange(GetOutputGrid(Me), GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0, GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0)
                        rowRange.Style = GetCellStyleByName(GetGridStyles(GetOutputGrid(Me)), GetLookupItem(59358))
                    End If
                Else
                    'All tasks assigned: show the result per station
                    SetGridRowCount(GetRows(GetOutputGrid(Me)), 1)
                    ' balance first adds up the time left in each station. The figure shown is
                    ' (cycle time × stations − total left) / (cycle time × stations). Example:
                    ' cycle time 10 and two stations with 2 and 3 left give (20 − 5) / 20 = 0.75.
                    balance = 0
                    For idx = 1 To ThresholdIndex
                        balance += Thresholds(idx)
                    Next
                    AddGridItem(GetOutputGrid(Me), SharedState.StationCountLabel & GetLookupItem(2432) & ConvertToStr(ThresholdIndex))
                    ' Leaves before the division when the cycle time or the station count is zero.
                    If _threshold2 * ThresholdIndex = 0 Then Exit Sub
                    balance = (_threshold2 * ThresholdIndex - balance) / (_threshold2 * ThresholdIndex)
                    ResetGrid(SharedState.ResultTitle)
                    For idx = 1 To ThresholdIndex
                        itemText = GetLookupItem(59314) & idx.ToString()
                        ' The first value is the cycle time minus the time left, and the second is
                        ' the time left for that station.
                        itemText = itemText & GetLookupItem(2432) & SharedState.IdleTimeLabel & GetLookupItem(19244) & (_threshold2 - Thresholds(idx)).ToString(CStr(GetLookupItem(5492)))
                        itemText = itemText & GetLookupItem(19306) & SharedState.LoadLabel & GetLookupItem(19244) & Thresholds(idx).ToString(CStr(GetLookupItem(5492)))
                        AddGridItem(GetOutputGrid(Me), itemText)
                        itemText = GetLookupItem(59334)
                        ' Lists the tasks whose ColorIndices entry equals this station; best is
                        ' reused as the task counter.
                        For best = 1 To _maxIndex
                            If ColorIndices(best) = idx Then
                                If itemText = GetLookupItem(59334) Then
                                    itemText = GetLookupItem(59346) & itemText & ToStringValue(UiDefaults.LabelTexts(best))
                                Else
                                    itemText = itemText & GetLookupItem(7648) & ToStringValue(UiDefaults.LabelTexts(best))
                                End If
                            End If
                        Next
                        itemText = itemText & GetLookupItem(59340)
                        AddGridItem(GetOutputGrid(Me), itemText)
                        _highlightRange = GetGridCellRange(GetOutputGrid(Me), GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, 0, GetGridRowCount(GetRows(GetOutputGrid(Me))) - 1, GetGridColumnCount(GetGridCols(GetOutputGrid(Me))) - 1)
                        SetCellStyleBackColor(_highlightRange.StyleNew, _rowColors(idx))
                    Next
                    AddGridItem(GetOutputGrid(Me), GetLookupItem(2424) & SharedState.BalanceLossLabel & GetLookupItem(2656) & FormatValue(balance, GetLookupItem(2452)))
                    EndGridUpdate(GetOutputGrid(Me))
                    bild3()
                    ' The next click takes the reset branch.
                    SetButtonText(GetPrimaryButton(Me), GetLookupItem(5418) & SharedState.ResetCaption)
                    LastBild()
                    BuildGridLayout(Nothing, Nothing)
                End If

            ElseIf caption = GetLookupItem(5418) & SharedState.ResetCaption Then
                ResetChartData()
                ' Setting ShowValues to -1 makes the next calculate click check and copy the
                ' inputs again.
                ShowValues = -1
                SetGridRowCount(GetRows(GetProtocolGrid(Me)), 1)
                SetGridRowCount(GetRows(GetOutputGrid(Me)), 1)
                SetGridRowCount(GetRows(GetInputGrid(Me)), 2)
                SetControlEnabled(GetQuantityBox(Me), True)
                SetControlEnabled(GetCycleTimeBox(Me), True)
                SetControlEnabled(GetTimeBox(Me), True)
                bild3()
                SetButtonText(GetPrimaryButton(Me), GetLookupItem(5418) & SharedState.CalculateCaption)
                FocusControl(GetPrimaryButton(Me))
            End If
        End Sub

    End Class
End Namespace
