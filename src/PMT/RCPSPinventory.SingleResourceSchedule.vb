' Builds a resource-constrained schedule for the activities in the form's system grid and writes a
' step-by-step trace of how it is built into the second list grid. FillPlanningGrid reads each
' activity's resource and demand and each resource's capacity from that grid. It stops if any
' single demand exceeds its resource's capacity. Otherwise it repeatedly either starts the
' eligible activity with the lowest Amounts value at the current time, or moves time forward to
' the next finish among the running activities. Once every activity has been started, start and
' finish times go into the class fields and the result grid, and the chart and load routines are
' called.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits Form

        ''' <summary>
        ''' Each pass of the main loop changes state in exactly one way: it starts one activity
        ''' without moving time, or it moves time forward and completes activities. Several
        ''' activities can therefore start at the same instant over successive passes, and time only
        ''' moves when nothing more fits. It exits on success, on an overloaded resource, or when no
        ''' progress is possible.
        ''' </summary>
        Private Sub FillPlanningGrid()
            Dim act As Integer
            Dim item As Integer
            Dim res As Integer
            Dim selected As Integer
            Dim doneIdx As Integer
            Dim currentTime As Integer
            ' The counters are declared as Object, so their arithmetic and comparisons are
            ' late-bound, and loop bounds convert them with CInt.
            Dim runningCount As Object
            Dim eligibleCount As Object
            Dim finishedCount As Object
            Dim spareCount As Object
            Dim isEligible As Integer
            Dim pos As Integer
            Dim bestPriority As Object
            Dim cellRange As CellRange
            Dim overloadList As String
            Dim line As String
            Dim compacted() As Integer
            Dim finishedPreds As Integer

            'Lists of eligible, running and finished activities
            Dim eligible(20) As Integer
            ' The arrays run from index 0 to 20 and only slots 1 to 20 are used, so the activity
            ' and resource indexes must stay within 20. running, finished and eligible are kept
            ' dense from slot 1, with zeros after the last entry, because the list printing below
            ' stops at the first zero.
            Dim running(20) As Integer
            Dim finished(20) As Integer
            Dim reserved(20) As Integer
            ' Indexed by activity number. A value is set only when the activity is started, and
            ' the finish is fixed at start + duration.
            Dim startTime(20) As Object
            Dim finishTime(20) As Object

            ' Every exit path calls EndGridUpdate on this same grid, so the update is always
            ' closed, including the early returns.
            BeginGridUpdate(GetList2Grid(Me))

            ' _resourceCount becomes the highest resource index used by any activity, read from
            ' column 2 and capped at 20 to fit the arrays. For example, resources 1, 3, 2 give 3.
            _resourceCount = -1
            For act = 1 To _activityCount
                ColorIndexes(act) = CInt(Val(GetGridCell(GetSystemGrid(Me), act, 2)))
                If ColorIndexes(act) > 20 Then
                    ColorIndexes(act) = 20
                End If
                If ColorIndexes(act) > _resourceCount Then
                    _resourceCount = ColorIndexes(act)
                End If
            Next

            'Highest demand per resource
            Dim maxDemand(20) As Integer
            ' -1 marks a resource that no activity uses, so an unused resource can never exceed
            ' its capacity in the check below.
            For act = 1 To 20
                maxDemand(act) = -1
            Next

            For act = 1 To _activityCount
                ' The demand from column 3 is stored in SecondaryLabels, and the largest demand
                ' per resource is kept in maxDemand.
                SecondaryLabels(act) = CInt(ReadFloat(CStr(GetGridCell(GetSystemGrid(Me), act, 3))))
                item = ColorIndexes(act)
                If SecondaryLabels(act) > maxDemand(item) Then
                    maxDemand(item) = SecondaryLabels(act)
                End If
            Next

            overloadList = ""
            For res = 1 To _resourceCount
                ' Resource capacities are read from column 5, one row per resource, and stored in
                ' ActivityStarts. A demand above its capacity could never become eligible, so the
                ' schedule would stall. Each overloaded resource is added to the message text
                ' instead.
                ActivityStarts(res) = CInt(ReadFloat(CStr(GetGridCell(GetSystemGrid(Me), res, 5))))
                If maxDemand(res) > ActivityStarts(res) Then
                    overloadList = overloadList & GetResourceByIndex(2248) & Format(res, GetResourceByIndex(2254))
                End If
            Next

            ' Abort before anything is scheduled if at least one resource is overloaded.
            If overloadList <> "" Then
                MsgBox(SharedState.CapacityErrorText & GetResourceByIndex(2432) & overloadList, MsgBoxStyle.Critical, GetFormTitle(Me))
                EndGridUpdate(GetList2Grid(Me))
                Exit Sub
            End If

            eligibleCount = 1
            runningCount = 0
            finishedCount = 0
            spareCount = 0
            currentTime = 0

            'Available capacity per resource
            Dim available(20) As Object
            ' Free capacity starts at full capacity. It falls when an activity starts and rises
            ' again when that activity finishes.
            For res = 1 To _resourceCount
                available(res) = ActivityStarts(res)
            Next

            ' Folds the rule number into 1 to 7 by repeated subtraction. For example, 9 becomes 2
            ' and 14 becomes 7. Values of 7 or less are left unchanged.
            Do While _bestValue > 7
                _bestValue = _bestValue - 7
            Loop

            ' Selection below compares Amounts values, which are read only after this call with
            ' the folded rule number.
            RankActivities(_bestValue)

            ' Writes the name of the chosen rule as the first trace line. A value outside 1 to 7
            ' adds no line.
            If Not UiDefaults.IsDebugMode Then
                Select Case _bestValue
                    Case 1
                        AddGridItem(GetList2Grid(Me), SharedState.RuleCaption & GetResourceByIndex(2432) & SharedState.Rule1Text)
                    Case 2
                        AddGridItem(GetList2Grid(Me), SharedState.RuleCaption & GetResourceByIndex(2432) & SharedState.Rule2Text)
                    Case 3
                        AddGridItem(GetList2Grid(Me), SharedState.RuleCaption & GetResourceByIndex(2432) & SharedState.Rule3Text)
                    Case 4
                        AddGridItem(GetList2Grid(Me), SharedState.RuleCaption & GetResourceByIndex(2432) & SharedState.Rule4Text)
                    Case 5
                        AddGridItem(GetList2Grid(Me), SharedState.RuleCaption & GetResourceByIndex(2432) & SharedState.Rule5Text)
                    Case 6
                        AddGridItem(GetList2Grid(Me), SharedState.RuleCaption & GetResourceByIndex(2432) & SharedState.Rule6Text)
                    Case 7
                        AddGridItem(GetList2Grid(Me), SharedState.RuleCaption & GetResourceByIndex(2432) & SharedState.Rule7Text)
                End Select
            End If

            ' The loop has no condition; it is left only through the Exit Sub statements below.
            Do
                If Not UiDefaults.IsDebugMode Then
                    AddGridItem(GetList2Grid(Me), SharedState.StepText & GetResourceByIndex(180790) & SharedState.TimeText & GetResourceByIndex(180802) & Format(currentTime, ""))
                    cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                    SetCellForeColor(cellRange.StyleNew, GetBlueColor())
                    SetCellBackColor(cellRange.StyleNew, FlexGridHelpers.Palette(2))
                End If

                ' The eligible list is rebuilt from scratch on every pass, because starting or
                ' finishing an activity changes capacity and the finished set.
                For act = 1 To _activityCount
                    eligible(act) = 0
                Next

                eligibleCount = 0
                For act = 1 To _activityCount
                    ' -1 is the VB True value. The flag stays -1 only while every test below
                    ' passes.
                    isEligible = -1

                    'All predecessors finished
                    If isEligible = -1 Then
                        If UiDefaults.Durations(act) = 0 Then
                            isEligible = -1
                        Else
                            isEligible = -1
                            finishedPreds = 0
                            ' UiDefaults.Durations(act) is used here as the number of
                            ' predecessors, and each predecessor is looked up in PredecessorTable.
                            ' A predecessor counts only once it is in the finished list; one that
                            ' is still running does not count.
                            For item = 1 To UiDefaults.Durations(act)
                                pos = GetLinkValue(UiDefaults.PredecessorTable, act, item)
                                ' If nothing has finished yet, an activity with at least one
                                ' predecessor cannot be eligible.
                                If finishedCount = 0 Then
                                    isEligible = 0
                                    Exit For
                                End If
                                For doneIdx = 1 To CInt(finishedCount)
                                    If finished(doneIdx) = pos Then
                                        finishedPreds = finishedPreds + 1
                                        Exit For
                                    End If
                                Next
                            Next
                            ' For example, with 2 predecessors of which only 1 has finished,
                            ' finishedPreds is 1 and the activity is not eligible.
                            If finishedPreds = UiDefaults.Durations(act) Then
                                isEligible = -1
                            Else
                                isEligible = 0
                            End If
                        End If
                    End If

                    'Not finished yet
                    If isEligible = -1 Then
                        ' Already finished or already running activities are excluded, so each
                        ' activity is started only once.
                        For pos = 1 To CInt(finishedCount)
                            If finished(pos) = act Then
                                isEligible = 0
                                Exit For
                            End If
                        Next
                    End If

                    'Not running yet
                    If isEligible = -1 Then
                        For pos = 1 To CInt(runningCount)
                            If running(pos) = act Then
                                isEligible = 0
                                Exit For
                            End If
                        Next
                    End If

                    'Enough capacity left
                    If isEligible = -1 Then
                        ' The demand must fit into the current free capacity of the activity's own
                        ' resource.
                        If SecondaryLabels(act) > available(ColorIndexes(act)) Then
                            isEligible = 0
                        End If
                    End If

                    If isEligible = -1 Then
                        ' Appends to the first free slot. Activities are tested in ascending
                        ' order, so the list stays sorted by activity number.
                        For pos = 1 To _activityCount
                            If eligible(pos) = 0 Then
                                eligibleCount = eligibleCount + 1
                                eligible(pos) = act
                                If Not UiDefaults.IsDebugMode Then
                                    AddGridItem(GetList2Grid(Me), SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(act) & GetResourceByIndex(2248) & SharedState.EligibleSuffix)
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Next

                If Not UiDefaults.IsDebugMode Then
                    AddGridItem(GetList2Grid(Me), SharedState.TimeCaption & GetResourceByIndex(2248) & CStr(currentTime))
                    cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                    SetCellBackColor(cellRange.StyleNew, FlexGridHelpers.Palette(4))
                End If

                'Running activities
                line = SharedState.ListPrefix & GetResourceByIndex(180838)
                ' Joins running entries with a separator and stops at the first empty slot. This
                ' relies on the compaction step that keeps running dense.
                If runningCount > 0 Then
                    For act = 1 To _activityCount
                        line = line & UiDefaults.LabelTexts(running(act))
                        If act < _activityCount AndAlso running(act + 1) > 0 Then
                            line = line & GetResourceByIndex(5734)
                        Else
                            Exit For
                        End If
                    Next
                End If

                If Not UiDefaults.IsDebugMode Then
                    AddGridItem(GetList2Grid(Me), line & GetResourceByIndex(59340))
                    cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                    SetCellForeColor(cellRange.StyleNew, GetRedColor())
                    SetCellBackColor(cellRange.StyleNew, GetInfoColor())
                End If

                'Finished activities
                line = SharedState.ListPrefix & GetResourceByIndex(180856)
                ' finished is only ever appended to, so it is dense, and the same stop-at-zero
                ' join works.
                If finishedCount > 0 Then
                    For act = 1 To _activityCount
                        line = line & UiDefaults.LabelTexts(finished(act))
                        If act < _activityCount AndAlso finished(act + 1) > 0 Then
                            line = line & GetResourceByIndex(5734)
                        Else
                            Exit For
                        End If
                    Next
                End If

                If Not UiDefaults.IsDebugMode Then
                    AddGridItem(GetList2Grid(Me), line & GetResourceByIndex(59340))
                    cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                    SetCellForeColor(cellRange.StyleNew, GetRedColor())
                    SetCellBackColor(cellRange.StyleNew, GetInfoColor())
                End If

                'Eligible activities
                line = SharedState.ListPrefix & GetResourceByIndex(180874)
                ' eligible was zeroed and filled from slot 1 on this pass, so it is dense as well.
                If eligibleCount > 0 Then
                    For act = 1 To _activityCount
                        line = line & UiDefaults.LabelTexts(eligible(act))
                        If act < _activityCount AndAlso eligible(act + 1) > 0 Then
                            line = line & GetResourceByIndex(5734)
                        Else
                            Exit For
                        End If
                    Next
                End If

                If Not UiDefaults.IsDebugMode Then
                    AddGridItem(GetList2Grid(Me), line & GetResourceByIndex(59340))
                    cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                    SetCellForeColor(cellRange.StyleNew, GetRedColor())
                    SetCellBackColor(cellRange.StyleNew, GetInfoColor())
                End If

                ' When nothing is eligible, the pass either ends the run or advances time.
                If eligibleCount = 0 Then
                    ' The run is complete once every activity is running or finished. Finish times
                    ' are fixed at start, so activities still running need not be waited for.
                    If runningCount + finishedCount = _activityCount Then
                        ClearGridCells(GetResultGrid(Me), 0, 3)
                        AddGridItem(GetList2Grid(Me), GetResourceByIndex(180892))
                        SetGridCell(GetResultGrid(Me), 0, 1, SharedState.StartTimeText)
                        SetGridCell(GetResultGrid(Me), 0, 2, SharedState.FinishTimeText)

                        ' The start is recomputed as finish - UiDefaults.Factors(act), the same
                        ' duration used when the activity was started. For example, a finish of 7
                        ' and a duration of 3 give a start of 4. The pair is also copied into
                        ' Averages and Variances and written to columns 1 and 2 of the result
                        ' grid.
                        For act = 1 To _activityCount
                            _finishTimes(act) = CSng(finishTime(act))
                            _startTimes(act) = _finishTimes(act) - UiDefaults.Factors(act)
                            Averages(act) = _startTimes(act)
                            Variances(act) = _finishTimes(act)
                            AddGridItem(GetList2Grid(Me), UiDefaults.LabelTexts(act) & GetResourceByIndex(59346) & Format(_startTimes(act), "") & GetResourceByIndex(59346) & Format(_finishTimes(act), ""))
                            SetGridCell(GetResultGrid(Me), act, 1, Format(_startTimes(act), ""))
                            SetGridCell(GetResultGrid(Me), act, 2, Format(_finishTimes(act), ""))
                        Next

                        ' These chart and load routines are called only after _startTimes and
                        ' _finishTimes have been filled.
                        ResetGantt(GetFirstGantt(Me))
                        RefreshGantt(GetFirstGantt(Me))
                        RessourcenBelastung()
                        gantt()
                        EndGridUpdate(GetList2Grid(Me))
                        Exit Sub
                    End If

                    ' Nothing is eligible and nothing is running, so time cannot advance and the
                    ' remaining activities can never start.
                    If runningCount = 0 Then
                        MsgBox(SharedState.NoProgressText & GetResourceByIndex(180934), MsgBoxStyle.OkOnly)
                        EndGridUpdate(GetList2Grid(Me))
                        Exit Sub
                    End If

                    If Not UiDefaults.IsDebugMode Then
                        AddGridItem(GetList2Grid(Me), SharedState.StepText & GetResourceByIndex(180992))
                        cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                        SetCellForeColor(cellRange.StyleNew, GetBlueColor())
                        SetCellBackColor(cellRange.StyleNew, FlexGridHelpers.Palette(1))
                    End If

                    'Next finishing time among the running activities
                    currentTime = 9999
                    ' 9999 is the starting value for the minimum search. Running finish times of
                    ' 5, 3 and 3 give currentTime 3.
                    For act = 1 To CInt(runningCount)
                        If finishTime(running(act)) <= currentTime Then
                            currentTime = CInt(finishTime(running(act)))
                            selected = running(act)
                            If Not UiDefaults.IsDebugMode Then
                                CallByName(GetList2Grid(Me), CStr(GetResourceByIndex(34982)), CallType.Method, SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(running(act)) & GetResourceByIndex(2248) & SharedState.FinishTimeText & GetResourceByIndex(2248) & finishTime(running(act)))
                            End If
                        End If
                    Next

                    ' Every running activity that finishes at the new time completes together, and
                    ' its demand is returned to its resource.
                    For act = 1 To CInt(runningCount)
                        If finishTime(running(act)) = currentTime Then
                            finishedCount = finishedCount + 1
                            finished(CInt(finishedCount)) = running(act)
                            If Not UiDefaults.IsDebugMode Then
                                AddGridItem(GetList2Grid(Me), SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(running(act)) & GetResourceByIndex(2248) & SharedState.FinishedSuffix)
                            End If
                            res = ColorIndexes(running(act))
                            available(res) = available(res) + SecondaryLabels(running(act))
                        End If
                    Next

                    ' Completed slots are cleared in a separate pass, which leaves gaps in running
                    ' for the next step to close.
                    For act = 1 To CInt(runningCount)
                        If finishTime(running(act)) = currentTime Then
                            running(act) = 0
                        End If
                    Next

                    ' Compaction keeps the order of the running entries. For example, [4, 0, 7]
                    ' becomes [4, 7, 0]. ReDim zero-fills compacted, so the tail of running
                    ' becomes zero again.
                    ReDim compacted(_activityCount)
                    pos = 0
                    For act = 1 To _activityCount
                        If running(act) > 0 Then
                            pos = pos + 1
                            compacted(pos) = running(act)
                        End If
                    Next

                    For act = 1 To _activityCount
                        running(act) = compacted(act)
                    Next

                    ' runningCount is recounted from the compacted list so that it matches the
                    ' number of non-zero slots.
                    runningCount = 0
                    For act = 1 To _activityCount
                        If running(act) > 0 Then
                            runningCount = runningCount + 1
                        End If
                    Next
                Else
                    'Start the eligible activity with the best priority
                    bestPriority = 9999
                    ' The lowest Amounts value wins, and the comparison is strict. On a tie, the
                    ' eligible activity that comes first, which has the lower number, is kept.
                    For act = 1 To CInt(eligibleCount)
                        If Amounts(eligible(act)) < bestPriority Then
                            bestPriority = Amounts(eligible(act))
                            selected = eligible(act)
                        End If
                    Next

                    ' The chosen activity starts at the current time. For example, time 4 and a
                    ' duration of 3 give a finish of 7.
                    startTime(selected) = currentTime
                    finishTime(selected) = startTime(selected) + UiDefaults.Factors(selected)

                    If Not UiDefaults.IsDebugMode Then
                        AddGridItem(GetList2Grid(Me), SharedState.ScheduleText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(selected) & GetResourceByIndex(2248) & SharedState.ResourceText & GetResourceByIndex(2248) & ColorIndexes(selected).ToString() & GetResourceByIndex(19298) & Format(startTime(selected), "") & GetResourceByIndex(44684) & Format(finishTime(selected) & GetResourceByIndex(5740), ""))
                    End If

                    ' The activity is placed in the first free slot, which after compaction is
                    ' directly after the last running entry.
                    runningCount = runningCount + 1

                    For act = 1 To _activityCount
                        If running(act) = 0 Then
                            If Not UiDefaults.IsDebugMode Then
                                AddGridItem(GetList2Grid(Me), SharedState.ActivityText & GetResourceByIndex(2248) & UiDefaults.LabelTexts(selected) & GetResourceByIndex(2248) & SharedState.StartedSuffix)
                            End If
                            running(act) = selected
                            Exit For
                        End If
                    Next

                    ' Only a positive demand reduces its resource's free capacity, so the
                    ' eligibility check on the next pass sees the reduced amount.
                    If SecondaryLabels(selected) > 0 Then
                        res = ColorIndexes(selected)
                        available(res) = available(res) - SecondaryLabels(selected)
                    End If
                End If
            Loop
        End Sub

    End Class
End Namespace
