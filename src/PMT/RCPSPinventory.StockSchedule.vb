' Builds a schedule that respects resource capacity and a stock level, writes a step-by-step trace
' into the list grid, then fills the result grid and redraws the charts. BuildSchedule reads each
' activity's resource index and each resource's capacity from the system grid, and stops early if
' any single demand exceeds a capacity. It then ranks activities under a priority rule folded into
' the range 1 to 7. The main loop alternates between starting one eligible activity at the current
' time and, when none is eligible, advancing time to the earliest finish among running activities
' and releasing what they hold. Free capacity and the stock level in ScheduleHorizon are the state
' both branches update, and every stock change is recorded as a period entry that is listed at the
' end.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits Form

        ''' <summary>
        ''' Arrays run from 0 to 20 and are used from index 1, so at most 20 activities and 20
        ''' resources fit. running, finished and eligible hold activity numbers packed from index 1,
        ''' with 0 marking an empty slot. startAt and finishAt are indexed by activity number.
        ''' </summary>
        Private Sub BuildSchedule()
            Dim act As Integer
            Dim pred As Integer
            Dim res As Integer
            Dim selected As Integer
            Dim idx As Integer
            Dim currentTime As Integer
            Dim periods As List(Of UiDefaults.PeriodData)
            Dim entry As UiDefaults.PeriodData
            Dim eligible(20) As Integer
            Dim running(20) As Integer
            Dim finished(20) As Integer
            Dim startAt(20) As Object
            Dim finishAt(20) As Object
            Dim runningCount As Object
            Dim eligibleCount As Object
            Dim finishedCount As Object
            Dim flag As Integer
            Dim pos As Integer
            Dim bestPriority As Object
            Dim cellRange As CellRange
            Dim maxUsage(20) As Integer
            Dim overloadList As String
            Dim freeCapacity() As Object
            Dim line As String
            Dim compacted() As Integer
            Dim doneCount As Integer
            Dim message As String
            Dim col1 As String
            Dim col2 As String
            Dim col3 As String
            Dim periodValue As Single

            periods = New List(Of UiDefaults.PeriodData)
            ' Grid updates stay suspended for the whole build; each Exit Sub branch and the normal
            ' end call EndGridUpdate before leaving.
            BeginGridUpdate(GetList2Grid(Me))

            ' resource of each activity, at most 20 resources
            _resourceCount = -1
            ' _resourceCount ends as the largest resource index named in column 2 across all
            ' activities, clamped to 20; for example, activities naming resources 1, 3 and 2 give
            ' _resourceCount = 3. With no activities it stays -1 and the per-resource loops below
            ' do not run.
            For act = 1 To _activityCount
                ColorIndexes(act) = CInt(ValToDouble(CopyObjectValue(GetGridCell(GetSystemGrid(Me), act, 2))))
                If ColorIndexes(act) > 20 Then ColorIndexes(act) = 20
                If ColorIndexes(act) > _resourceCount Then _resourceCount = ColorIndexes(act)
            Next

            ' Called after ColorIndexes and _resourceCount are set and before the demand matrix is
            ' scanned below.
            ReadInputData()

            ' highest demand of any activity per resource
            For res = 1 To 20
                ' Starting at -1, which is below any non-negative demand, leaves maxUsage(res) as
                ' the largest entry in column res of _precedenceMatrix. All 20 columns are
                ' scanned, not just those up to _resourceCount.
                maxUsage(res) = -1
                For act = 1 To _activityCount
                    If GetMatrixValue(_precedenceMatrix, act, res) > maxUsage(res) Then
                        maxUsage(res) = GetMatrixValue(_precedenceMatrix, act, res)
                    End If
                Next
            Next

            overloadList = ""
            ' The capacity of resource res comes from column 3 of row res of the system grid and
            ' is kept in ActivityStarts. A resource whose largest single demand exceeds it can
            ' never serve that activity, so its number is added to overloadList; for example,
            ' demands 4 and 6 against capacity 5 flag the resource.
            For res = 1 To _resourceCount
                ActivityStarts(res) = CInt(ReadFloat(ConvertToString2(GetGridCell(GetSystemGrid(Me), res, 3))))
                If maxUsage(res) > ActivityStarts(res) Then
                    overloadList = CStr(ConcatThreeStrings(overloadList, GetResourceByIndex(2248), FormatValue(res, GetResourceByIndex(2254))))
                End If
            Next

            ' Any flagged resource stops the run before scheduling and shows the list of offending
            ' resources.
            If CompareStrings(overloadList, "", False) <> 0 Then
                ShowMessageBox(ConcatThreeStrings(SharedState.TextCapacityExceeded, GetResourceByIndex(2432), overloadList), MsgBoxStyle.Critical, GetFormTitle(Me))
                EndGridUpdate(GetList2Grid(Me))
                Exit Sub
            End If

            ' eligibleCount is recomputed from 0 in every pass of the loop below, so only
            ' runningCount, finishedCount and currentTime carry into it. These counters are Object
            ' values handled through AddObjects and the Compare helpers.
            eligibleCount = 1
            runningCount = 0
            finishedCount = 0
            currentTime = 0
            freeCapacity = New Object(20) {}
            For res = 1 To _resourceCount
                ' Free capacity starts at the full amount, read from column 3 of the system grid
                ' for the check above.
                freeCapacity(res) = ActivityStarts(res)
            Next

            ' The stock level sits in the row after the last resource, so it is read once
            ' _resourceCount is known. This reading gives the initial stock period at time 0.
            ScheduleHorizon = CInt(ReadFloat(ConvertToString2(GetGridCell(GetSystemGrid(Me), _resourceCount + 1, 3))))
            ' Each later stock change appends another entry in the order it happens, so the stock
            ' table at the end begins with the starting level.
            entry = New UiDefaults.PeriodData()
            SetPeriode(entry, 0.0F)
            SetMaterialbedarf(entry, ScheduleHorizon)
            periods.Add(entry)

            ' The rule number is folded into 1 to 7 by repeated subtraction, so 9 becomes 2 and 14
            ' becomes 7. Values of 7 or less, including 0 and negatives, pass through unchanged; 0
            ' or less then matches no Case below, and no rule line is written.
            Do While _bestValue > 7
                _bestValue = _bestValue - 7
            Loop

            ' RankActivities is called with the folded rule before scheduling starts; the start
            ' step below compares Amounts values and takes the smallest.
            RankActivities(_bestValue)

            ' Writes one header line naming the chosen rule; only the rule text differs between
            ' the cases.
            Select Case _bestValue
                Case 1
                    AddGridItem(GetList2Grid(Me), ConcatThreeStrings(SharedState.TextPriorityRule, GetResourceByIndex(2432), SharedState.TextRule1))
                Case 2
                    AddGridItem(GetList2Grid(Me), ConcatThreeStrings(SharedState.TextPriorityRule, GetResourceByIndex(2432), SharedState.TextRule2))
                Case 3
                    AddGridItem(GetList2Grid(Me), ConcatThreeStrings(SharedState.TextPriorityRule, GetResourceByIndex(2432), SharedState.TextRule3))
                Case 4
                    AddGridItem(GetList2Grid(Me), ConcatThreeStrings(SharedState.TextPriorityRule, GetResourceByIndex(2432), SharedState.TextRule4))
                Case 5
                    AddGridItem(GetList2Grid(Me), ConcatThreeStrings(SharedState.TextPriorityRule, GetResourceByIndex(2432), SharedState.TextRule5))
                Case 6
                    AddGridItem(GetList2Grid(Me), ConcatThreeStrings(SharedState.TextPriorityRule, GetResourceByIndex(2432), SharedState.TextRule6))
                Case 7
                    AddGridItem(GetList2Grid(Me), ConcatThreeStrings(SharedState.TextPriorityRule, GetResourceByIndex(2432), SharedState.TextRule7))
            End Select

            ' Each pass either starts exactly one eligible activity at currentTime or, when none
            ' is eligible, jumps time to the next finish and releases the activities finishing
            ' then. The loop exits when nothing is eligible and running plus finished equals
            ' _activityCount. It leaves the Sub when nothing is eligible and nothing is running.
            Do
                AddGridItem(GetList2Grid(Me), ConcatStrings(New String() {SharedState.TextStep, GetResourceByIndex(180790), SharedState.TextTime, GetResourceByIndex(180802), FormatValue(currentTime, "")}))
                ' The row just added is the last one, so row count minus 1 addresses it for
                ' styling; the same pattern colours each heading line below.
                cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                SetCellForeColor(cellRange.StyleNew, GetBlueColor())
                SetCellBackColor(cellRange.StyleNew, FlexGridHelpers.Palette(2))

                ' eligible is cleared and rebuilt on every pass, because capacity, stock and the
                ' running and finished sets change between passes.
                For act = 1 To _activityCount
                    eligible(act) = 0
                Next
                eligibleCount = 0

                ' Logs the free capacity of each resource at the start of the pass through a
                ' late-bound call on the list grid.
                For res = 1 To _resourceCount
                    LateCallMember(GetList2Grid(Me), Nothing, GetResourceByIndex(34982), New Object() {ConcatenateObjects(ConcatThreeStrings(GetResourceByIndex(262238), res.ToString(), GetResourceByIndex(2432)), freeCapacity(res))}, Nothing, Nothing, Nothing, True)
                Next
                AddGridItem(GetList2Grid(Me), ConcatFourStrings(GetResourceByIndex(262282), currentTime.ToString(), GetResourceByIndex(6116), ScheduleHorizon.ToString()))

                ' which activities may start now
                For act = 1 To _activityCount
                    ' flag = -1 means the activity is still a candidate and 0 means it is
                    ' rejected. The checks below run in order, and each later one runs only if the
                    ' activity survived the earlier ones. An activity with a predecessor count of
                    ' 0 passes the first check at once.
                    flag = -1
                    If flag = -1 Then
                        If UiDefaults.Durations(act) = 0 Then
                            flag = -1
                        Else
                            flag = -1
                            doneCount = 0
                            ' UiDefaults.Durations(act) is used here as the number of predecessor
                            ' entries in row act of UiDefaults.PredecessorTable. An activity is eligible
                            ' only if every one of those predecessors is in finished().
                            For pred = 1 To UiDefaults.Durations(act)
                                pos = GetMatrixValue(UiDefaults.PredecessorTable, act, pred)
                                ' While nothing has finished, any predecessor is unmet, so the
                                ' activity is rejected without scanning finished().
                                If CompareObjectEqual(finishedCount, 0, False) Then
                                    flag = 0
                                    Exit For
                                End If
                                ' Counts each predecessor found in finished(); for example,
                                ' predecessors 2 and 5 with finished = {5, 2} give doneCount 2,
                                ' which equals the count and keeps the activity.
                                For idx = 1 To ConvertToInt(finishedCount)
                                    If finished(idx) = pos Then
                                        doneCount = doneCount + 1
                                        Exit For
                                    End If
                                Next
                            Next
                            If doneCount = UiDefaults.Durations(act) Then
                                flag = -1
                            Else
                                flag = 0
                            End If
                        End If
                    End If

                    If flag = -1 Then
                        ' An activity already finished or currently running is never a candidate
                        ' again, so each activity is started once.
                        For pos = 1 To ConvertToInt(finishedCount)
                            If finished(pos) = act Then
                                flag = 0
                                Exit For
                            End If
                        Next
                    End If

                    If flag = -1 Then
                        For pos = 1 To ConvertToInt(runningCount)
                            If running(pos) = act Then
                                flag = 0
                                Exit For
                            End If
                        Next
                    End If

                    If flag = -1 Then
                        ' Rejects the activity if its demand on any resource exceeds that
                        ' resource's free capacity right now, for example demand 3 against free
                        ' capacity 2.
                        For res = 1 To _resourceCount
                            If IsObjectGreater(GetMatrixValue(_precedenceMatrix, act, res), freeCapacity(res), False) Then
                                flag = 0
                            End If
                        Next
                        ' An activity with a positive ActivityDurations value also needs at least
                        ' that much stock in ScheduleHorizon, because that amount is taken when it
                        ' starts. Zero or negative values skip this stock check.
                        If ActivityDurations(act) > 0 Then
                            If ScheduleHorizon < ActivityDurations(act) Then
                                flag = 0
                            End If
                        End If
                    End If

                    If flag = -1 Then
                        ' Puts the activity number into the first empty slot of eligible, so
                        ' eligible stays packed from index 1 in activity order and eligibleCount
                        ' matches the number of filled slots.
                        For pos = 1 To _activityCount
                            If eligible(pos) = 0 Then
                                eligibleCount = AddObjects(eligibleCount, 1)
                                eligible(pos) = act
                                AddGridItem(GetList2Grid(Me), ConcatStrings(New String() {SharedState.TextActivity, GetResourceByIndex(2248), UiDefaults.LabelTexts(act), GetResourceByIndex(2248), SharedState.TextEligible}))
                                Exit For
                            End If
                        Next
                    End If
                Next

                AddGridItem(GetList2Grid(Me), ConcatThreeStrings(SharedState.TextCurrentTime, GetResourceByIndex(2248), IntToString(currentTime)))
                cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                SetCellBackColor(cellRange.StyleNew, FlexGridHelpers.Palette(4))

                ' running activities
                line = CStr(ConcatStrings(SharedState.TextListPrefix, GetResourceByIndex(180838)))
                If IsObjectGreater(runningCount, 0, False) Then
                    ' Lists the packed array by stopping at _activityCount or when the next slot
                    ' is 0, joining labels with a separator string; the finished and eligible
                    ' lists below use the same pattern.
                    For act = 1 To _activityCount
                        line = CStr(ConcatStrings(line, UiDefaults.LabelTexts(running(act))))
                        If Not (act < _activityCount AndAlso running(act + 1) > 0) Then Exit For
                        line = CStr(ConcatStrings(line, GetResourceByIndex(5734)))
                    Next
                End If
                AddGridItem(GetList2Grid(Me), ConcatStrings(line, GetResourceByIndex(59340)))
                cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                SetCellForeColor(cellRange.StyleNew, GetRedColor())
                SetCellBackColor(cellRange.StyleNew, GetInfoColor())

                ' finished activities
                line = CStr(ConcatStrings(SharedState.TextListPrefix, GetResourceByIndex(180856)))
                If IsObjectGreater(finishedCount, 0, False) Then
                    For act = 1 To _activityCount
                        line = CStr(ConcatStrings(line, UiDefaults.LabelTexts(finished(act))))
                        If Not (act < _activityCount AndAlso finished(act + 1) > 0) Then Exit For
                        line = CStr(ConcatStrings(line, GetResourceByIndex(5734)))
                    Next
                End If
                AddGridItem(GetList2Grid(Me), ConcatStrings(line, GetResourceByIndex(59340)))
                cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                SetCellForeColor(cellRange.StyleNew, GetRedColor())
                SetCellBackColor(cellRange.StyleNew, GetInfoColor())

                ' eligible activities
                line = CStr(ConcatStrings(SharedState.TextListPrefix, GetResourceByIndex(180874)))
                If IsObjectGreater(eligibleCount, 0, False) Then
                    For act = 1 To _activityCount
                        line = CStr(ConcatStrings(line, UiDefaults.LabelTexts(eligible(act))))
                        If Not (act < _activityCount AndAlso eligible(act + 1) > 0) Then Exit For
                        line = CStr(ConcatStrings(line, GetResourceByIndex(5734)))
                    Next
                End If
                AddGridItem(GetList2Grid(Me), ConcatStrings(line, GetResourceByIndex(59340)))
                cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                SetCellForeColor(cellRange.StyleNew, GetRedColor())
                SetCellBackColor(cellRange.StyleNew, GetInfoColor())

                ' With no eligible activity, this pass becomes a time step. Every started activity
                ' already has a finish time, so the loop may end while some activities are still
                ' running. If nothing is running, no later event can free capacity, add stock or
                ' complete a predecessor, so the schedule is reported impossible.
                If CompareObjectEqual(eligibleCount, 0, False) Then
                    If CompareObjectEqual(AddObjects(runningCount, finishedCount), _activityCount, False) Then
                        Exit Do
                    End If
                    If CompareObjectEqual(runningCount, 0, False) Then
                        ShowMessageBox(ConcatStrings(SharedState.TextNoSchedule, GetResourceByIndex(180934)), MsgBoxStyle.OkOnly, Nothing)
                        EndGridUpdate(GetList2Grid(Me))
                        Exit Sub
                    End If

                    AddGridItem(GetList2Grid(Me), ConcatStrings(SharedState.TextStep, GetResourceByIndex(180992)))
                    cellRange = GetGridCellRange(GetList2Grid(Me), GetRowCount(GetGridRows(GetList2Grid(Me))) - 1, 0)
                    SetCellForeColor(cellRange.StyleNew, GetBlueColor())
                    SetCellBackColor(cellRange.StyleNew, FlexGridHelpers.Palette(1))

                    ' next finishing time
                    currentTime = 9999
                    For act = 1 To ConvertToInt(runningCount)
                        If CompareObjectLessEqual(finishAt(running(act)), currentTime, False) Then
                            currentTime = ConvertToInt(finishAt(running(act)))
                            selected = running(act)
                            LateCallMember(GetList2Grid(Me), Nothing, GetResourceByIndex(34982), New Object() {ConcatenateObjects(ConcatStrings(New String() {SharedState.TextActivity, GetResourceByIndex(2248), UiDefaults.LabelTexts(running(act)), GetResourceByIndex(2248), SharedState.TextEndTime, GetResourceByIndex(2248)}), finishAt(running(act)))}, Nothing, Nothing, Nothing, True)
                        End If
                    Next

                    ' activities that finish now release their resources
                    For act = 1 To ConvertToInt(runningCount)
                        If CompareObjectEqual(finishAt(running(act)), currentTime, False) Then
                            finishedCount = AddObjects(finishedCount, 1)
                            finished(ConvertToInt(finishedCount)) = running(act)
                            AddGridItem(GetList2Grid(Me), ConcatStrings(New String() {SharedState.TextActivity, GetResourceByIndex(2248), UiDefaults.LabelTexts(running(act)), GetResourceByIndex(2248), SharedState.TextFinished}))
                            For res = 1 To _resourceCount
                                freeCapacity(res) = AddObjects(freeCapacity(res), GetMatrixValue(_precedenceMatrix, running(act), res))
                                LateCallMember(GetList2Grid(Me), Nothing, GetResourceByIndex(34982), New Object() {ConcatenateObjects(ConcatThreeStrings(GetResourceByIndex(262450), res.ToString(), GetResourceByIndex(2432)), freeCapacity(res))}, Nothing, Nothing, Nothing, True)
                            Next
                            If _inventoryGains(running(act)) > 0 Then
                                ScheduleHorizon = ScheduleHorizon + _inventoryGains(running(act))
                                AddGridItem(GetList2Grid(Me), ConcatFourStrings(GetResourceByIndex(262496), currentTime.ToString(), GetResourceByIndex(6116), ScheduleHorizon.ToString()))
                                entry = New UiDefaults.PeriodData()
                                SetPeriode(entry, currentTime)
                                SetMaterialbedarf(entry, ScheduleHorizon)
                                periods.Add(entry)
                            End If
                        End If
                    Next

                    ' Finished activities are zeroed only after the release loop, because that
                    ' loop still reads running() up to runningCount.
                    For act = 1 To ConvertToInt(runningCount)
                        If CompareObjectEqual(finishAt(running(act)), currentTime, False) Then
                            running(act) = 0
                        End If
                    Next

                    ' The remaining non-zero entries are shifted into a fresh array so running
                    ' stays packed from index 1; for example, {3, 0, 7} becomes {3, 7, 0}. The
                    ' listing, the slot search for a new start and the loops up to runningCount
                    ' rely on that packing, and runningCount is then recounted from the non-zero
                    ' entries.
                    compacted = New Integer(_activityCount) {}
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

                    runningCount = 0
                    For act = 1 To _activityCount
                        If running(act) > 0 Then
                            runningCount = AddObjects(runningCount, 1)
                        End If
                    Next
                Else
                    ' start the eligible activity with the best priority
                    bestPriority = 9999
                    For act = 1 To ConvertToInt(eligibleCount)
                        If CompareObjectLess(Amounts(eligible(act)), bestPriority, False) Then
                            bestPriority = Amounts(eligible(act))
                            selected = eligible(act)
                        End If
                    Next

                    ' The finish time is the start plus UiDefaults.Factors(selected); for example,
                    ' start 4 and Factors 3 give finish 7, which is the value the time step
                    ' compares against later.
                    startAt(selected) = currentTime
                    finishAt(selected) = AddObjects(startAt(selected), UiDefaults.Factors(selected))

                    ' Logs one line for each resource the activity actually uses, meaning a
                    ' positive demand, with its start and finish.
                    For res = 1 To _resourceCount
                        If GetMatrixValue(_precedenceMatrix, selected, res) > 0 Then
                            AddGridItem(GetList2Grid(Me), ConcatStrings(New String() {SharedState.TextScheduled, GetResourceByIndex(2248), UiDefaults.LabelTexts(selected), GetResourceByIndex(2248), SharedState.TextUsesResource, GetResourceByIndex(2248), res.ToString(), GetResourceByIndex(19298), FormatValue(CopyObjectValue(startAt(selected)), ""), GetResourceByIndex(44684), FormatValue(ConcatenateObjects(finishAt(selected), GetResourceByIndex(5740)), "")}))
                        End If
                    Next

                    ' The count is raised first, then the activity goes into the first empty slot
                    ' of running, which lies right after the last packed entry.
                    runningCount = AddObjects(runningCount, 1)
                    For act = 1 To _activityCount
                        If running(act) = 0 Then
                            message = CStr(ConcatStrings(New String() {SharedState.TextActivity, GetResourceByIndex(2248), UiDefaults.LabelTexts(selected), GetResourceByIndex(2248), SharedState.TextStarted}))
                            AddGridItem(GetList2Grid(Me), message)
                            running(act) = selected
                            Exit For
                        End If
                    Next

                    ' Demand is subtracted from free capacity for each resource the activity uses;
                    ' the release loop in the time step adds the same amount back when the
                    ' activity finishes.
                    For res = 1 To _resourceCount
                        If GetMatrixValue(_precedenceMatrix, selected, res) > 0 Then
                            freeCapacity(res) = SubtractObjects(freeCapacity(res), GetMatrixValue(_precedenceMatrix, selected, res))
                            LateCallMember(GetList2Grid(Me), Nothing, GetResourceByIndex(34982), New Object() {ConcatenateObjects(ConcatThreeStrings(GetResourceByIndex(262330), res.ToString(), GetResourceByIndex(2432)), freeCapacity(res))}, Nothing, Nothing, Nothing, True)
                        End If
                    Next

                    ' Stock is consumed at the start time. The eligibility check already required
                    ' ScheduleHorizon >= ActivityDurations(selected), so the level cannot drop
                    ' below zero here; for example, stock 8 and need 5 leave 3 and add the period
                    ' entry (currentTime, 3).
                    If ActivityDurations(selected) > 0 Then
                        ScheduleHorizon = ScheduleHorizon - ActivityDurations(selected)
                        AddGridItem(GetList2Grid(Me), ConcatFourStrings(GetResourceByIndex(262384), currentTime.ToString(), GetResourceByIndex(6116), ScheduleHorizon.ToString()))
                        entry = New UiDefaults.PeriodData()
                        SetPeriode(entry, currentTime)
                        SetMaterialbedarf(entry, ScheduleHorizon)
                        periods.Add(entry)
                    End If
                End If
            Loop

            ' result table
            ClearGridCells(CType(GetResultGrid(Me), C1FlexGrid), 0, 3)
            col1 = CStr(SpaceString(10))
            col2 = CStr(SpaceString(10))
            col3 = CStr(SpaceString(10))
            ' The text table's header uses three columns, each padded to 10 characters, so the
            ' rows below line up under it.
            col1 = CStr(LeftPadString(GetResourceByIndex(262444), 10))
            col2 = CStr(LeftPadString(GetResourceByIndex(109322), 10))
            col3 = CStr(LeftPadString(GetResourceByIndex(27348), 10))
            AddGridItem(GetList2Grid(Me), ConcatThreeStrings(col1, col2, col3))
            SetGridCell(GetResultGrid(Me), 0, 1, SharedState.TextStartTime)
            SetGridCell(GetResultGrid(Me), 0, 2, SharedState.TextEndTime)

            ' Every activity has a finishAt value here, since the loop only exits normally once
            ' all activities are running or finished. The start is recomputed as the finish minus
            ' Factors rather than read from startAt. Both values are also copied into Averages and
            ' Variances alongside _startTimes and _finishTimes.
            For act = 1 To _activityCount
                _finishTimes(act) = ToSingleValue(finishAt(act))
                _startTimes(act) = _finishTimes(act) - UiDefaults.Factors(act)
                Averages(act) = _startTimes(act)
                Variances(act) = _finishTimes(act)
                col1 = CStr(LeftPadString(UiDefaults.LabelTexts(act), 10))
                col2 = CStr(LeftPadString(FormatValue(_startTimes(act), ""), 10))
                col3 = CStr(LeftPadString(FormatValue(_finishTimes(act), ""), 10))
                AddGridItem(GetList2Grid(Me), ConcatThreeStrings(col1, col2, col3))
                SetGridCell(GetResultGrid(Me), act, 1, FormatValue(_startTimes(act), ""))
                SetGridCell(GetResultGrid(Me), act, 2, FormatValue(_finishTimes(act), ""))
            Next

            ' stock over time
            AddGridItem(GetList2Grid(Me), GetResourceByIndex(172784))
            col1 = CStr(LeftPadString(GetResourceByIndex(7742), 10))
            col2 = CStr(LeftPadString(GetResourceByIndex(151504), 10))
            AddGridItem(GetList2Grid(Me), ConcatThreeStrings(col1, GetResourceByIndex(2248), col2))

            ' Writes one row per recorded stock change, in the order recorded, giving the period
            ' time and the stock level after that change.
            For Each period As UiDefaults.PeriodData In periods
                periodValue = GetPeriode(period)
                col1 = CStr(LeftPadString(periodValue.ToString(), 10))
                periodValue = GetMaterialbedarf(period)
                col2 = CStr(LeftPadString(periodValue.ToString(), 10))
                AddGridItem(GetList2Grid(Me), ConcatThreeStrings(col1, GetResourceByIndex(2248), col2))
            Next

            ' The Gantt chart is reset and refreshed, then RessourcenBelastung, gantt and
            ' MaschinenGantt run after the result arrays are filled. EndGridUpdate comes last, so
            ' the list grid repaints once.
            ResetGantt(GetFirstGantt(Me))
            RefreshGantt(GetFirstGantt(Me))
            RessourcenBelastung()
            gantt()
            MaschinenGantt()
            EndGridUpdate(GetList2Grid(Me))
        End Sub

    End Class
End Namespace
