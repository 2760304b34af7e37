' Builds a resource-constrained schedule for the form's activities using a priority rule. Every
' decision is logged as a row in the list grid, and the final start and finish times go to the
' result grid. The method first loads resource assignments, demands and capacities from the system
' and operation grids, and it stops if any single demand exceeds its capacity. It then runs a
' simulated clock: at each time it starts eligible activities one by one, picking the lowest
' Amounts value each time. When none fit, it jumps to the earliest finish among running activities
' and frees their resources. Once every activity is running or finished, the times are written out
' and the Gantt and load views are redrawn.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization
Imports Helpers

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits Form

    ''' <summary>
    ''' Runs the whole scheduling pass in one call. Every exit path calls EndUpdate to balance the
    ''' BeginUpdate below, so any new exit must do the same.
    ''' </summary>
    Private Sub RefreshGridContent()
        ' Static buffers keep their contents between calls, and slot 0 is unused, so activities
        ' and resources are addressed 1 to 20. As used below, _rankBuffer lists running activities
        ' (count _rowIndex), _sortBuffer lists finished ones (count _pageIndex) and _indexBuffer
        ' lists eligible ones (count _columnIndex). _rowBuffer holds remaining capacity per
        ' resource, _cellBuffer and _labelBuffer hold start and finish per activity, and
        ' _pendingIndex is the current time.
        Static _pendingIndex As Integer
        Static _indexBuffer(20) As Integer
        Static _rankBuffer(20) As Integer
        Static _sortBuffer(20) As Integer
        Static _orderBuffer(20) As Integer
        Static _rowBuffer(20) As Object
        Static _cellBuffer(20) As Object
        Static _labelBuffer(20) As Object
        Static _rowIndex As Integer
        Static _columnIndex As Integer
        Static _pageIndex As Integer
        Static _pageCount As Integer
        Static _itemCount As Integer
        Dim activity, row, res, selected, pos, slot, found As Integer
        Dim minAmount As Object
        Dim cellRange As CellRange
        Dim maxDemand() As Integer
        Dim missing, listText As String
        Dim compacted() As Integer

        GetList2Grid(Me).BeginUpdate()
        ' _resourceCount becomes the highest resource index assigned to any activity, read from
        ' column 2 of the system grid and capped at 20. For example, assignments 2, 5 and 3 give
        ' 5. With no activities it stays -1, and the resource loops below do nothing.
        _resourceCount = -1
        For activity = 1 To _activityCount
            ColorIndexes(activity) = CInt(Val(GetSystemGrid(Me)(activity, 2)))
            If ColorIndexes(activity) > 20 Then
                ColorIndexes(activity) = 20
            End If
            If ColorIndexes(activity) > _resourceCount Then
                _resourceCount = ColorIndexes(activity)
            End If
        Next

        ' Reads each activity's demand on each resource from the operation grid. Later steps treat
        ' these cells as units consumed while the activity runs and returned when it finishes.
        For row = 1 To _activityCount
            For res = 1 To _resourceCount
                _precedenceMatrix(row, res) = CInt(GetOperationGrid(Me)(row, res))
            Next
        Next

        ' maxDemand(res) ends as the largest single-activity demand on res, or -1 when there are
        ' no activities. All 20 slots are scanned regardless of _resourceCount.
        ReDim maxDemand(20)
        For res = 1 To 20
            maxDemand(res) = -1
            For row = 1 To _activityCount
                If _precedenceMatrix(row, res) > maxDemand(res) Then
                    maxDemand(res) = _precedenceMatrix(row, res)
                End If
            Next
        Next

        missing = ""
        For res = 1 To _resourceCount
            ' Column 3 of the system grid holds the capacity of resource res. The value passes
            ' through CStr and CSng before CInt, so a fractional entry is rounded.
            ActivityStarts(res) = CInt(CSng(CStr(GetSystemGrid(Me)(res, 3))))
            ' A resource whose largest demand exceeds its capacity could never serve that
            ' activity, so the schedule would stall. Such resources are collected into one message
            ' instead; for example, capacity 4 with a demand of 6 is reported.
            If maxDemand(res) > ActivityStarts(res) Then
                missing = missing & GetResourceByIndex(2248) & Format(res, GetResourceByIndex(2254))
            End If
        Next
        If missing <> "" Then
            MsgBox(SharedState.TextResourceShortage & GetResourceByIndex(2432) & missing, MsgBoxStyle.Critical, Me.Text)
            ' Closing the update here keeps the grid from staying frozen after the early return.
            GetList2Grid(Me).EndUpdate()
            Exit Sub
        End If

        ' Resets the scheduling state so static values from an earlier run do not leak in. Only
        ' the running and finished lists are cleared, because start and finish slots are
        ' overwritten when each activity is scheduled.
        _columnIndex = 1
        _rowIndex = 0
        _pageIndex = 0
        _pageCount = 0
        _pendingIndex = 0
        Array.Clear(_rankBuffer, 0, _rankBuffer.Length)
        Array.Clear(_sortBuffer, 0, _sortBuffer.Length)
        ' Remaining capacity starts equal to full capacity. It drops when activities start and
        ' rises again when they finish.
        For res = 1 To _resourceCount
            ActivityStarts(res) = CInt(CSng(CStr(GetSystemGrid(Me)(res, 3))))
            _rowBuffer(res) = ActivityStarts(res)
        Next

        ' Folds the rule number into 1..7 by repeatedly subtracting 7: for example, 9 becomes 2
        ' and 14 becomes 7. Values of 7 or below are kept unchanged.
        Do While _bestValue > 7
            _bestValue = _bestValue - 7
        Loop
        ' RankActivities receives the folded rule number before the loop starts. The selection
        ' step below reads Amounts to choose among eligible activities.
        RankActivities(_bestValue)

        ' Logs the name of the chosen rule. A value outside 1..7, such as 0 or a negative number,
        ' logs nothing here.
        If Not UiDefaults.IsDebugMode Then
            Select Case _bestValue
                Case 1
                    GetList2Grid(Me).AddItem(SharedState.TextMethod & GetResourceByIndex(2432) & SharedState.TextRule1)
                Case 7
                    GetList2Grid(Me).AddItem(SharedState.TextMethod & GetResourceByIndex(2432) & SharedState.TextRule7)
                Case 6
                    GetList2Grid(Me).AddItem(SharedState.TextMethod & GetResourceByIndex(2432) & SharedState.TextRule6)
                Case 5
                    GetList2Grid(Me).AddItem(SharedState.TextMethod & GetResourceByIndex(2432) & SharedState.TextRule5)
                Case 3
                    GetList2Grid(Me).AddItem(SharedState.TextMethod & GetResourceByIndex(2432) & SharedState.TextRule3)
                Case 4
                    GetList2Grid(Me).AddItem(SharedState.TextMethod & GetResourceByIndex(2432) & SharedState.TextRule4)
                Case 2
                    GetList2Grid(Me).AddItem(SharedState.TextMethod & GetResourceByIndex(2432) & SharedState.TextRule2)
            End Select
        End If

        ' Each pass is one decision point at time _pendingIndex: either one activity starts, or
        ' the clock advances, or the method ends.
        Do
            If Not UiDefaults.IsDebugMode Then
                GetList2Grid(Me).AddItem(SharedState.TextStep & GetResourceByIndex(180790) & SharedState.TextTime & GetResourceByIndex(180802) & Format(_pendingIndex, ""))
                cellRange = GetList2Grid(Me).GetCellRange(GetList2Grid(Me).Rows.Count - 1, 0)
                cellRange.StyleNew.ForeColor = Color.Blue
                cellRange.StyleNew.BackColor = FlexGridHelpers.Palette(2)
            End If

            ' The eligible list is rebuilt from scratch on every pass.
            For activity = 1 To _activityCount
                _indexBuffer(activity) = 0
            Next
            _columnIndex = 0
            ' _itemCount acts as a flag: -1 means still eligible, and 0 means ruled out by one of
            ' the checks that follow.
            For activity = 1 To _activityCount
                _itemCount = -1
                If _itemCount = -1 Then
                    ' Durations(activity) is used as the number of entries in that activity's row
                    ' of PredecessorTable. Zero means no predecessors, so the activity passes this
                    ' check.
                    If UiDefaults.Durations(activity) = 0 Then
                        _itemCount = -1
                    Else
                        _itemCount = -1
                        found = 0
                        For row = 1 To UiDefaults.Durations(activity)
                            slot = UiDefaults.PredecessorTable(activity, row)
                            ' With nothing finished yet, any listed predecessor is still open, so
                            ' the activity is ruled out at once.
                            If _pageIndex = 0 Then
                                _itemCount = 0
                                Exit For
                            End If
                            For pos = 1 To _pageIndex
                                If _sortBuffer(pos) = slot Then
                                    found = found + 1
                                    Exit For
                                End If
                            Next
                        Next
                        ' The activity is eligible only if every listed predecessor is among the
                        ' finished activities. For example, predecessors 1 and 4 with only 1
                        ' finished give found = 1 of 2, so it is excluded.
                        If found = UiDefaults.Durations(activity) Then
                            _itemCount = -1
                        Else
                            _itemCount = 0
                        End If
                    End If
                End If
                ' An activity that has already finished is not eligible again.
                If _itemCount = -1 Then
                    For slot = 1 To _pageIndex
                        If _sortBuffer(slot) = activity Then
                            _itemCount = 0
                            Exit For
                        End If
                    Next
                End If
                ' An activity that is currently running is not eligible either.
                If _itemCount = -1 Then
                    For slot = 1 To _rowIndex
                        If _rankBuffer(slot) = activity Then
                            _itemCount = 0
                            Exit For
                        End If
                    Next
                End If
                ' Every resource must have enough remaining capacity, and a single shortfall rules
                ' the activity out. For example, a demand of 3 with 2 units left excludes it.
                If _itemCount = -1 Then
                    For res = 1 To _resourceCount
                        If _precedenceMatrix(activity, res) > _rowBuffer(res) Then
                            _itemCount = 0
                        End If
                    Next
                End If
                ' Appends the activity to the first empty slot, so the eligible list stays in
                ' ascending activity order.
                If _itemCount = -1 Then
                    For slot = 1 To _activityCount
                        If _indexBuffer(slot) = 0 Then
                            _columnIndex = _columnIndex + 1
                            _indexBuffer(slot) = activity
                            If Not UiDefaults.IsDebugMode Then
                                GetList2Grid(Me).AddItem(SharedState.TextActivity & GetResourceByIndex(2248) & UiDefaults.LabelTexts(activity) & GetResourceByIndex(2248) & SharedState.TextEligible)
                            End If
                            Exit For
                        End If
                    Next
                End If
            Next

            If Not UiDefaults.IsDebugMode Then
                GetList2Grid(Me).AddItem(SharedState.TextCurrentTime & GetResourceByIndex(2248) & CStr(_pendingIndex))
                cellRange = GetList2Grid(Me).GetCellRange(GetList2Grid(Me).Rows.Count - 1, 0)
                cellRange.StyleNew.BackColor = FlexGridHelpers.Palette(4)
            End If

            ' Builds the log line for running activities. The walk stops at the first empty slot,
            ' which the compaction further down keeps at the end of the list.
            listText = SharedState.TextListPrefix & GetResourceByIndex(180838)
            If _rowIndex > 0 Then
                For activity = 1 To _activityCount
                    listText = listText & UiDefaults.LabelTexts(_rankBuffer(activity))
                    If activity < _activityCount AndAlso _rankBuffer(activity + 1) > 0 Then
                        listText = listText & GetResourceByIndex(5734)
                    Else
                        Exit For
                    End If
                Next
            End If
            If Not UiDefaults.IsDebugMode Then
                GetList2Grid(Me).AddItem(listText & GetResourceByIndex(59340))
                cellRange = GetList2Grid(Me).GetCellRange(GetList2Grid(Me).Rows.Count - 1, 0)
                cellRange.StyleNew.ForeColor = Color.Red
                cellRange.StyleNew.BackColor = SystemColors.Info
            End If

            ' The finished list is filled in order without gaps, so the same stop-at-zero walk
            ' prints it in finishing order.
            listText = SharedState.TextListPrefix & GetResourceByIndex(180856)
            If _pageIndex > 0 Then
                For activity = 1 To _activityCount
                    listText = listText & UiDefaults.LabelTexts(_sortBuffer(activity))
                    If activity < _activityCount AndAlso _sortBuffer(activity + 1) > 0 Then
                        listText = listText & GetResourceByIndex(5734)
                    Else
                        Exit For
                    End If
                Next
            End If
            If Not UiDefaults.IsDebugMode Then
                GetList2Grid(Me).AddItem(listText & GetResourceByIndex(59340))
                cellRange = GetList2Grid(Me).GetCellRange(GetList2Grid(Me).Rows.Count - 1, 0)
                cellRange.StyleNew.ForeColor = Color.Red
                cellRange.StyleNew.BackColor = SystemColors.Info
            End If

            ' The eligible list is printed the same way, in the order it was filled above.
            listText = SharedState.TextListPrefix & GetResourceByIndex(180874)
            If _columnIndex > 0 Then
                For activity = 1 To _activityCount
                    listText = listText & UiDefaults.LabelTexts(_indexBuffer(activity))
                    If activity < _activityCount AndAlso _indexBuffer(activity + 1) > 0 Then
                        listText = listText & GetResourceByIndex(5734)
                    Else
                        Exit For
                    End If
                Next
            End If
            If Not UiDefaults.IsDebugMode Then
                GetList2Grid(Me).AddItem(listText & GetResourceByIndex(59340))
                cellRange = GetList2Grid(Me).GetCellRange(GetList2Grid(Me).Rows.Count - 1, 0)
                cellRange.StyleNew.ForeColor = Color.Red
                cellRange.StyleNew.BackColor = SystemColors.Info
            End If

            ' When something is eligible, the activity with the smallest Amounts value starts now.
            ' The strict comparison sends ties to the earliest entry in the eligible list. For
            ' example, eligible activities 3 and 5 with Amounts 4 and 2 select 5.
            If _columnIndex <> 0 Then
                minAmount = 9999
                For activity = 1 To _columnIndex
                    If Amounts(_indexBuffer(activity)) < minAmount Then
                        minAmount = Amounts(_indexBuffer(activity))
                        selected = _indexBuffer(activity)
                    End If
                Next
                ' Start is the current time, and finish is start plus Factors(selected), which
                ' serves as the activity's duration. For example, time 4 and factor 3 give a
                ' finish of 7.
                _cellBuffer(selected) = _pendingIndex
                _labelBuffer(selected) = _cellBuffer(selected) + UiDefaults.Factors(selected)
                If Not UiDefaults.IsDebugMode Then
                    For res = 1 To _resourceCount
                        If _precedenceMatrix(selected, res) > 0 Then
                            GetList2Grid(Me).AddItem(SharedState.TextDemandActivity & GetResourceByIndex(2248) & UiDefaults.LabelTexts(selected) & GetResourceByIndex(2248) & SharedState.TextResource & GetResourceByIndex(2248) & res.ToString)
                            GetList2Grid(Me).AddItem(SharedState.TextStart & GetResourceByIndex(2248) & Format(_cellBuffer(selected), "") & GetResourceByIndex(2248) & SharedState.TextFinish & GetResourceByIndex(10664) & Format(_labelBuffer(selected), ""))
                        End If
                    Next
                End If
                ' The activity takes the first free slot of the running list, and its demand is
                ' subtracted from remaining capacity. The clock does not advance, so the next pass
                ' can start more activities at the same time.
                _rowIndex = _rowIndex + 1
                For activity = 1 To _activityCount
                    If _rankBuffer(activity) = 0 Then
                        If Not UiDefaults.IsDebugMode Then
                            GetList2Grid(Me).AddItem(SharedState.TextActivity & GetResourceByIndex(2248) & UiDefaults.LabelTexts(selected) & GetResourceByIndex(2248) & SharedState.TextStarted)
                        End If
                        _rankBuffer(activity) = selected
                        Exit For
                    End If
                Next
                For res = 1 To _resourceCount
                    If _precedenceMatrix(selected, res) > 0 Then
                        _rowBuffer(res) = _rowBuffer(res) - _precedenceMatrix(selected, res)
                    End If
                Next
            Else
                ' With nothing eligible and every activity either running or finished, all finish
                ' times are already known, so the schedule is complete.
                If _rowIndex + _pageIndex = _activityCount Then
                    ClearGridCells(GetResultGrid(Me), 0, 3)
                    GetList2Grid(Me).AddItem(GetResourceByIndex(180892))
                    GetResultGrid(Me)(0, 1) = SharedState.TextStart
                    GetResultGrid(Me)(0, 2) = SharedState.TextFinish
                    For activity = 1 To _activityCount
                        ' Start is recovered as finish minus duration. The same start and finish
                        ' values are also copied into Averages and Variances.
                        _finishTimes(activity) = CSng(_labelBuffer(activity))
                        _startTimes(activity) = _finishTimes(activity) - UiDefaults.Factors(activity)
                        Averages(activity) = _startTimes(activity)
                        Variances(activity) = _finishTimes(activity)
                        GetList2Grid(Me).AddItem(UiDefaults.LabelTexts(activity) & GetResourceByIndex(59346) & Format(_startTimes(activity), "") & GetResourceByIndex(59346) & Format(_finishTimes(activity), ""))
                        GetResultGrid(Me)(activity, 1) = Format(_startTimes(activity), "")
                        GetResultGrid(Me)(activity, 2) = Format(_finishTimes(activity), "")
                    Next
                    ' Redraws the Gantt and load views from the new times before the grid update
                    ' is closed and the method returns.
                    ResetGantt(GetFirstGantt(Me))
                    RefreshGantt(GetFirstGantt(Me))
                    RessourcenBelastung()
                    gantt()
                    MaschinenGantt()
                    GetList2Grid(Me).EndUpdate()
                    Exit Sub
                ElseIf _rowIndex = 0 Then
                    MsgBox(SharedState.TextNoSchedule & GetResourceByIndex(180934))
                    GetList2Grid(Me).EndUpdate()
                    Exit Sub
                Else
                    If Not UiDefaults.IsDebugMode Then
                        GetList2Grid(Me).AddItem(SharedState.TextStep & GetResourceByIndex(180992))
                        cellRange = GetList2Grid(Me).GetCellRange(GetList2Grid(Me).Rows.Count - 1, 0)
                        cellRange.StyleNew.ForeColor = Color.Blue
                        cellRange.StyleNew.BackColor = FlexGridHelpers.Palette(1)
                    End If
                    ' Otherwise the clock jumps to the earliest finish among running activities,
                    ' with 9999 as the starting upper bound. For example, running finishes of 7, 4
                    ' and 4 move the time to 4.
                    _pendingIndex = 9999
                    For activity = 1 To _rowIndex
                        If _labelBuffer(_rankBuffer(activity)) <= _pendingIndex Then
                            _pendingIndex = CInt(_labelBuffer(_rankBuffer(activity)))
                            selected = _rankBuffer(activity)
                            If Not UiDefaults.IsDebugMode Then
                                CallByName(GetList2Grid(Me), GetResourceByIndex(34982), CallType.Method, SharedState.TextActivity & GetResourceByIndex(2248) & UiDefaults.LabelTexts(_rankBuffer(activity)) & GetResourceByIndex(2248) & SharedState.TextFinish & GetResourceByIndex(2248) & _labelBuffer(_rankBuffer(activity)))
                            End If
                        End If
                    Next
                    ' Every running activity that finishes exactly at the new time moves to the
                    ' finished list and returns its demand to remaining capacity, so several
                    ' activities can finish together.
                    For activity = 1 To _rowIndex
                        If _labelBuffer(_rankBuffer(activity)) = _pendingIndex Then
                            _pageIndex = _pageIndex + 1
                            _sortBuffer(_pageIndex) = _rankBuffer(activity)
                            If Not UiDefaults.IsDebugMode Then
                                GetList2Grid(Me).AddItem(SharedState.TextActivity & GetResourceByIndex(2248) & UiDefaults.LabelTexts(_rankBuffer(activity)) & GetResourceByIndex(2248) & SharedState.TextFinished)
                            End If
                            For res = 1 To _resourceCount
                                _rowBuffer(res) = _rowBuffer(res) + _precedenceMatrix(_rankBuffer(activity), res)
                                If Not UiDefaults.IsDebugMode Then
                                    CallByName(GetList2Grid(Me), GetResourceByIndex(34982), CallType.Method, SharedState.TextResourceLabel & GetResourceByIndex(2248) & res.ToString & GetResourceByIndex(2248) & SharedState.TextAvailable & GetResourceByIndex(2248) & _rowBuffer(res))
                                End If
                            Next
                        End If
                    Next
                    ' The slots of the finished activities are zeroed, and the list is then
                    ' compacted to remove the gaps that would stop the text walks early. For
                    ' example, running [3, 5, 2] with finishes 7, 4 and 4 becomes [3], with
                    ' _rowIndex 1.
                    For activity = 1 To _rowIndex
                        If _labelBuffer(_rankBuffer(activity)) = _pendingIndex Then
                            _rankBuffer(activity) = 0
                        End If
                    Next
                    ReDim compacted(_activityCount)
                    slot = 0
                    For activity = 1 To _activityCount
                        If _rankBuffer(activity) > 0 Then
                            slot = slot + 1
                            compacted(slot) = _rankBuffer(activity)
                        End If
                    Next
                    For activity = 1 To _activityCount
                        _rankBuffer(activity) = compacted(activity)
                    Next
                    ' The running count is recounted from the compacted list rather than
                    ' decremented.
                    _rowIndex = 0
                    For activity = 1 To _activityCount
                        If _rankBuffer(activity) > 0 Then
                            _rowIndex = _rowIndex + 1
                        End If
                    Next
                End If
            End If
        Loop
    End Sub

End Class
End Namespace
