' Schedules the grid's activities under per-level resource capacities by stepping a clock forward,
' and logs each step to a list grid unless UiDefaults.IsDebugMode is set. Levels, demands and
' capacities are read from the grid first, and every activity's demand is checked against its
' level's full capacity before RankActivities runs with a normalized color index. Each pass of the
' main loop does one of two things. It starts one ready activity, the one with the smallest
' _criticalPath value, or it advances the clock to the earliest end of a running activity and
' frees that activity's capacity. When nothing can start and every activity has been started,
' start and end times go to the results grid and the chart routines run.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization
Imports Helpers

Namespace PMT
    Partial Public Class GanttForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The three slot arrays hold activity row numbers from index 1 on; a 0 entry marks an
        ''' empty slot, and the counters are Objects updated through the helper arithmetic calls.
        ''' </summary>
        Private Sub PopulateGrid()
            Dim act, pos, lvl, sel, m, curTime As Integer
            Dim candidates(20) As Integer
            Dim running(20) As Integer
            Dim finished(20) As Integer
            ' startTimes and endTimes are indexed by activity row, not by slot, so they keep an
            ' activity's times after it leaves the running list.
            Dim startTimes(20) As Object
            Dim endTimes(20) As Object
            Dim runningCount, candidateCount, finishedCount As Object
            Dim ready, other As Integer
            Dim minPath As Object
            Dim rng As CellRange
            Dim maxPerLevel() As Integer
            Dim errText As String
            ' Remaining capacity per level, lowered when an activity starts and raised again when
            ' it ends.
            Dim capacity() As Object
            Dim lineText As String
            Dim compacted() As Integer
            Dim hits As Integer

            ' Each of the three ways out of this method (capacity error, no progress, finished
            ' schedule) calls EndGridUpdate to close this update.
            BeginGridUpdate(GetList2(Me))

            ' Read the level of each activity and find the highest level
            _activityCount = -1
            ' _activityCount starts at -1 and ends as the highest level found; levels are capped
            ' at 20 because the per-level arrays only reach index 20.
            For act = 1 To RowCount
                Levels(act) = CInt(RoundValue(ParseDouble2(CopyObjectValue(GetCellValue(GetGlsys(Me), act, 2)))))
                If Levels(act) > 20 Then
                    Levels(act) = 20
                End If
                If Levels(act) > _activityCount Then
                    _activityCount = Levels(act)
                End If
            Next

            ' Largest demand per level
            ReDim maxPerLevel(20)
            ' Starting at -1 means a level with no activities never fails the capacity check
            ' below.
            For act = 1 To 20
                maxPerLevel(act) = -1
            Next
            For act = 1 To RowCount
                RawValues(act) = ReadSingle(ToStringValue(GetCellValue(GetGlsys(Me), act, 3)))
                pos = Levels(act)
                If RawValues(act) > maxPerLevel(pos) Then
                    maxPerLevel(pos) = CInt(RoundValue(RawValues(act)))
                End If
            Next

            ' Levels whose demand exceeds the capacity
            errText = ""
            ' The capacity of level lvl is read from row lvl of column 5, so rows double as the
            ' level table. If one activity needs more than its level's full capacity, it could
            ' never start. Example: capacity 4 and a demand of 5 on level 2 adds level 2 to the
            ' error text.
            For lvl = 1 To _activityCount
                ' FillRatios is read from column 5 here, so the current capacities in the grid are
                ' checked.
                FillRatios(lvl) = ReadSingle(ToStringValue(GetCellValue(GetGlsys(Me), lvl, 5)))
                If maxPerLevel(lvl) > FillRatios(lvl) Then
                    errText = CStr(ConcatThree(errText, GetResourceObject(2248), FormatValue(lvl, GetResourceObject(2254))))
                End If
            Next
            ' Any error text stops the method before scheduling starts.
            If CompareStrings(errText, "", False) <> 0 Then
                ShowMessage(ConcatThree(SharedState.CapacityErrorText, GetResourceObject(2432), errText), MsgBoxStyle.Critical, GetFormText(Me))
                EndGridUpdate(GetList2(Me))
                Exit Sub
            End If

            ' This starting value is overwritten at the top of every loop pass.
            candidateCount = 1
            runningCount = 0
            finishedCount = 0
            curTime = 0
            ReDim capacity(20)
            For lvl = 1 To _activityCount
                ' Capacities are read again into a working copy that the loop lowers and raises.
                FillRatios(lvl) = ReadSingle(ToStringValue(GetCellValue(GetGlsys(Me), lvl, 5)))
                capacity(lvl) = FillRatios(lvl)
            Next

            ' Folds the color index into 1 to 7, e.g. 10 becomes 3 and 15 becomes 1; values of 0
            ' or less are left unchanged and match no Case below.
            Do While _colorIndex > 7
                _colorIndex = _colorIndex - 7
            Loop
            RankActivities(_colorIndex)
            If Not UiDefaults.IsDebugMode Then
                Select Case _colorIndex
                    Case 1
                        AddGridItem(GetList2(Me), ConcatThree(SharedState.ColorLabel, GetResourceObject(2432), SharedState.ColorName1))
                    Case 2
                        AddGridItem(GetList2(Me), ConcatThree(SharedState.ColorLabel, GetResourceObject(2432), SharedState.ColorName2))
                    Case 3
                        AddGridItem(GetList2(Me), ConcatThree(SharedState.ColorLabel, GetResourceObject(2432), SharedState.ColorName3))
                    Case 4
                        AddGridItem(GetList2(Me), ConcatThree(SharedState.ColorLabel, GetResourceObject(2432), SharedState.ColorName4))
                    Case 5
                        AddGridItem(GetList2(Me), ConcatThree(SharedState.ColorLabel, GetResourceObject(2432), SharedState.ColorName5))
                    Case 6
                        AddGridItem(GetList2(Me), ConcatThree(SharedState.ColorLabel, GetResourceObject(2432), SharedState.ColorName6))
                    Case 7
                        AddGridItem(GetList2(Me), ConcatThree(SharedState.ColorLabel, GetResourceObject(2432), SharedState.ColorName7))
                End Select
            End If

            ' The loop has no condition; it is left only through the Exit Sub statements.
            Do
                If Not UiDefaults.IsDebugMode Then
                    AddGridItem(GetList2(Me), JoinStrings(New String() {CStr(SharedState.TimeHeader), CStr(GetResourceObject(180790)), CStr(SharedState.TimeLabel), CStr(GetResourceObject(180802)), CStr(FormatValue(curTime, ""))}))
                    rng = GetCellRange14(GetList2(Me), GetRowCount(GetRows(GetList2(Me))) - 1, 0)
                    SetCellForeColor(rng.StyleNew, GetBlueColor())
                    SetCellBackColor(rng.StyleNew, FlexGridHelpers.Palette(2))
                End If

                ' Collect the activities that can start now
                For act = 1 To RowCount
                    candidates(act) = 0
                Next
                candidateCount = 0
                ' ready uses -1 for true and 0 for false, and each following test can only clear
                ' it.
                For act = 1 To RowCount
                    ready = -1
                    ' UiDefaults.Durations(act) is used here as the number of predecessor entries
                    ' of act in UiDefaults.PredecessorTable.
                    If UiDefaults.Durations(act) <> 0 Then
                        hits = 0
                        For pos = 1 To UiDefaults.Durations(act)
                            other = GetLinkValue(UiDefaults.PredecessorTable, act, pos)
                            ' While nothing has finished, any activity with predecessors is not
                            ' ready.
                            If ObjectsEqual(finishedCount, 0, False) Then
                                ready = 0
                                Exit For
                            End If
                            For m = 1 To ToInt(finishedCount)
                                If finished(m) = other Then
                                    hits = hits + 1
                                    Exit For
                                End If
                            Next
                        Next
                        ' Ready only if every predecessor entry was found among the finished
                        ' activities.
                        If hits = UiDefaults.Durations(act) Then
                            ready = -1
                        Else
                            ready = 0
                        End If
                    End If

                    If ready = -1 Then
                        For other = 1 To ToInt(finishedCount)
                            If finished(other) = act Then
                                ready = 0
                                Exit For
                            End If
                        Next
                    End If

                    If ready = -1 Then
                        For other = 1 To ToInt(runningCount)
                            If running(other) = act Then
                                ready = 0
                                Exit For
                            End If
                        Next
                    End If

                    If ready = -1 Then
                        ' A demand equal to the remaining capacity is accepted. With 3 units left,
                        ' a demand of 3 can start but a demand of 3.5 waits.
                        If IsGreaterThan(RawValues(act), capacity(Levels(act)), False) Then
                            ready = 0
                        End If
                    End If

                    ' The activity goes into the first empty slot, so candidates stay contiguous
                    ' from index 1, which the listing and selection loops rely on.
                    If ready = -1 Then
                        For other = 1 To RowCount
                            If candidates(other) = 0 Then
                                candidateCount = AddValues(candidateCount, 1)
                                candidates(other) = act
                                If Not UiDefaults.IsDebugMode Then
                                    AddGridItem(GetList2(Me), JoinStrings(New String() {CStr(SharedState.ActivityLabel), CStr(GetResourceObject(2248)), CStr(UiDefaults.LabelTexts(act)), CStr(GetResourceObject(2248)), CStr(SharedState.CriticalPathLabel), CStr(GetResourceObject(180816)), _criticalPath(act).ToString(), CStr(GetResourceObject(5740))}))
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Next

                If Not UiDefaults.IsDebugMode Then
                    AddGridItem(GetList2(Me), ConcatThree(SharedState.EndTimeLabel, GetResourceObject(2248), IntToString(curTime)))
                    rng = GetCellRange14(GetList2(Me), GetRowCount(GetRows(GetList2(Me))) - 1, 0)
                    SetCellBackColor(rng.StyleNew, FlexGridHelpers.Palette(4))
                End If

                ' Running activities
                lineText = CStr(ConcatStrings(SharedState.ListPrefix, GetResourceObject(180838)))
                ' Every running label but the last is followed by a separator; the last is
                ' appended on its own.
                If IsGreaterThan(runningCount, 0, False) Then
                    For act = 1 To ToInt(SubtractValues(runningCount, 1))
                        lineText = CStr(ConcatThree(lineText, UiDefaults.LabelTexts(running(act)), GetResourceObject(7648)))
                    Next
                    lineText = CStr(ConcatStrings(lineText, UiDefaults.LabelTexts(running(ToInt(runningCount)))))
                End If
                If Not UiDefaults.IsDebugMode Then
                    AddGridItem(GetList2(Me), ConcatStrings(lineText, GetResourceObject(59340)))
                    rng = GetCellRange14(GetList2(Me), GetRowCount(GetRows(GetList2(Me))) - 1, 0)
                    SetCellForeColor(rng.StyleNew, GetRedColor())
                    SetCellBackColor(rng.StyleNew, GetInfoColor())
                End If

                ' Finished activities
                lineText = CStr(ConcatStrings(SharedState.ListPrefix, GetResourceObject(180856)))
                ' Walks the finished list until the next slot is 0; this works because finished
                ' activities are appended at finishedCount and never removed.
                If IsGreaterThan(finishedCount, 0, False) Then
                    For act = 1 To RowCount
                        lineText = CStr(ConcatStrings(lineText, UiDefaults.LabelTexts(finished(act))))
                        If Not (act < RowCount AndAlso finished(act + 1) > 0) Then
                            Exit For
                        End If
                        lineText = CStr(ConcatStrings(lineText, GetResourceObject(5734)))
                    Next
                End If
                If Not UiDefaults.IsDebugMode Then
                    AddGridItem(GetList2(Me), ConcatStrings(lineText, GetResourceObject(59340)))
                    rng = GetCellRange14(GetList2(Me), GetRowCount(GetRows(GetList2(Me))) - 1, 0)
                    SetCellForeColor(rng.StyleNew, GetRedColor())
                    SetCellBackColor(rng.StyleNew, GetInfoColor())
                End If

                ' Candidates
                lineText = CStr(ConcatStrings(SharedState.ListPrefix, GetResourceObject(180874)))
                If IsGreaterThan(candidateCount, 0, False) Then
                    ' Same walk as the finished list, relying on candidates being filled from the
                    ' first empty slot.
                    For act = 1 To RowCount
                        lineText = CStr(ConcatStrings(lineText, UiDefaults.LabelTexts(candidates(act))))
                        If Not (act < RowCount AndAlso candidates(act + 1) > 0) Then
                            Exit For
                        End If
                        lineText = CStr(ConcatStrings(lineText, GetResourceObject(5734)))
                    Next
                End If
                If Not UiDefaults.IsDebugMode Then
                    AddGridItem(GetList2(Me), ConcatStrings(lineText, GetResourceObject(59340)))
                    rng = GetCellRange14(GetList2(Me), GetRowCount(GetRows(GetList2(Me))) - 1, 0)
                    SetCellForeColor(rng.StyleNew, GetRedColor())
                    SetCellBackColor(rng.StyleNew, GetInfoColor())
                End If

                ' Only one candidate starts per pass. The clock stays where it is, so the next
                ' pass collects candidates again against the reduced capacity and may start more
                ' at the same time.
                If Not ObjectsEqual(candidateCount, 0, False) Then
                    ' Start the candidate with the smallest critical path value
                    minPath = 9999
                    For act = 1 To ToInt(candidateCount)
                        ' Strict less-than keeps the earliest listed candidate on ties. Example:
                        ' candidate 4 with value 7 and candidate 2 with value 3 gives sel = 2.
                        If IsLessThan(_criticalPath(candidates(act)), minPath, False) Then
                            minPath = _criticalPath(candidates(act))
                            sel = candidates(act)
                        End If
                    Next
                    startTimes(sel) = curTime
                    ' The end time is the start plus UiDefaults.Factors, e.g. start 6 and factor 4
                    ' give end 10.
                    endTimes(sel) = AddValues(startTimes(sel), UiDefaults.Factors(sel))
                    If Not UiDefaults.IsDebugMode Then
                        AddGridItem(GetList2(Me), JoinStrings(New String() {CStr(SharedState.ScheduledLabel), CStr(GetResourceObject(2248)), CStr(UiDefaults.LabelTexts(sel)), CStr(GetResourceObject(2248)), CStr(SharedState.LevelLabel), CStr(GetResourceObject(2248)), CStr(IntToString(Levels(sel)))}))
                        AddGridItem(GetList2(Me), JoinStrings(New String() {CStr(SharedState.StartLabel), CStr(GetResourceObject(2248)), CStr(FormatValue(CopyObjectValue(startTimes(sel)), "")), CStr(GetResourceObject(2248)), CStr(SharedState.EndLabel), CStr(GetResourceObject(10664)), CStr(FormatValue(CopyObjectValue(endTimes(sel)), ""))}))
                    End If
                    runningCount = AddValues(runningCount, 1)
                    ' Takes the first empty running slot; the compaction step later keeps occupied
                    ' slots at the front.
                    For act = 1 To RowCount
                        If running(act) = 0 Then
                            If Not UiDefaults.IsDebugMode Then
                                AddGridItem(GetList2(Me), JoinStrings(New String() {CStr(SharedState.ActivityLabel), CStr(GetResourceObject(2248)), CStr(UiDefaults.LabelTexts(sel)), CStr(GetResourceObject(2248)), CStr(SharedState.StartedText)}))
                            End If
                            running(act) = sel
                            Exit For
                        End If
                    Next
                    ' Only a positive demand takes capacity from the activity's level.
                    If RawValues(sel) > 0.0F Then
                        lvl = Levels(sel)
                        capacity(lvl) = SubtractValues(capacity(lvl), RawValues(sel))
                    End If
                Else
                    ' Running activities already have end times, so once running plus finished
                    ' covers every row, the results are complete.
                    If ObjectsEqual(AddValues(runningCount, finishedCount), RowCount, False) Then
                        ' All activities are scheduled: write the results
                        ClearGridRange(CType(GetErgeb(Me), C1FlexGrid), 0, 3)
                        AddGridItem(GetList2(Me), GetResourceObject(180892))
                        SetCellValue(GetErgeb(Me), 0, 1, SharedState.StartLabel)
                        SetCellValue(GetErgeb(Me), 0, 2, SharedState.EndLabel)
                        For act = 1 To RowCount
                            ' _values is the end time and _deviations is end minus factor, which
                            ' is the start time; they fill columns 1 and 2 under the StartLabel
                            ' and EndLabel headings.
                            _values(act) = ToSingleValue(endTimes(act))
                            _deviations(act) = _values(act) - UiDefaults.Factors(act)
                            SumValues(act) = _deviations(act)
                            Weights(act) = _values(act)
                            AddGridItem(GetList2(Me), JoinStrings(New String() {CStr(UiDefaults.LabelTexts(act)), CStr(GetResourceObject(59346)), CStr(FormatValue(_deviations(act), "")), CStr(GetResourceObject(59346)), CStr(FormatValue(_values(act), ""))}))
                            SetCellValue(GetErgeb(Me), act, 1, FormatValue(_deviations(act), ""))
                            SetCellValue(GetErgeb(Me), act, 2, FormatValue(_values(act), ""))
                        Next
                        ' The chart and load routines are called only after the result arrays
                        ' above are filled.
                        ResetGantt(GetPomGanttChart(Me))
                        RefreshGantt(GetPomGanttChart(Me))
                        RessourcenBelastung()
                        gantt()
                        EndGridUpdate(GetList2(Me))
                        Exit Sub
                    End If

                    ' Nothing can start, nothing is running and not everything is done, so no
                    ' later step can change the state; the method reports this and exits instead
                    ' of looping forever.
                    If ObjectsEqual(runningCount, 0, False) Then
                        ShowMessage(ConcatStrings(SharedState.NoProgressText, GetResourceObject(180934)), MsgBoxStyle.OkOnly, Nothing)
                        EndGridUpdate(GetList2(Me))
                        Exit Sub
                    End If

                    If Not UiDefaults.IsDebugMode Then
                        AddGridItem(GetList2(Me), ConcatStrings(SharedState.TimeHeader, GetResourceObject(180992)))
                        rng = GetCellRange14(GetList2(Me), GetRowCount(GetRows(GetList2(Me))) - 1, 0)
                        SetCellForeColor(rng.StyleNew, GetBlueColor())
                        SetCellBackColor(rng.StyleNew, FlexGridHelpers.Palette(1))
                    End If

                    ' Advance to the earliest end time of the running activities
                    curTime = 9999
                    For act = 1 To ToInt(runningCount)
                        If IsLessOrEqual(endTimes(running(act)), curTime, False) Then
                            curTime = ToInt(endTimes(running(act)))
                            sel = running(act)
                            If Not UiDefaults.IsDebugMode Then
                                LateCallMember(GetList2(Me), Nothing, GetResourceObject(34982), New Object() {ConcatObjects(JoinStrings(New String() {CStr(SharedState.ActivityLabel), CStr(GetResourceObject(2248)), CStr(UiDefaults.LabelTexts(running(act))), CStr(GetResourceObject(2248)), CStr(SharedState.EndLabel), CStr(GetResourceObject(2248))}), endTimes(running(act)))}, Nothing, Nothing, Nothing, True)
                            End If
                        End If
                    Next

                    ' Move the activities ending now to the finished list
                    For act = 1 To ToInt(runningCount)
                        If ObjectsEqual(endTimes(running(act)), curTime, False) Then
                            finishedCount = AddValues(finishedCount, 1)
                            finished(ToInt(finishedCount)) = running(act)
                            If Not UiDefaults.IsDebugMode Then
                                AddGridItem(GetList2(Me), JoinStrings(New String() {CStr(SharedState.ActivityLabel), CStr(GetResourceObject(2248)), CStr(UiDefaults.LabelTexts(running(act))), CStr(GetResourceObject(2248)), CStr(SharedState.FinishedText)}))
                            End If
                            lvl = Levels(running(act))
                            capacity(lvl) = AddValues(capacity(lvl), RawValues(running(act)))
                        End If
                    Next

                    ' Slots are cleared in a separate pass after all finishing activities have
                    ' been moved, so the loop above sees the full running list.
                    For act = 1 To ToInt(runningCount)
                        If ObjectsEqual(endTimes(running(act)), curTime, False) Then
                            running(act) = 0
                        End If
                    Next

                    ' Compact the running list
                    ReDim compacted(RowCount)
                    other = 0
                    For act = 1 To RowCount
                        If running(act) > 0 Then
                            other = other + 1
                            compacted(other) = running(act)
                        End If
                    Next
                    For act = 1 To RowCount
                        running(act) = compacted(act)
                    Next

                    ' runningCount is recounted from the compacted list instead of being
                    ' decremented for each finished activity.
                    runningCount = 0
                    For act = 1 To RowCount
                        If running(act) > 0 Then
                            runningCount = AddValues(runningCount, 1)
                        End If
                    Next
                End If
            Loop
        End Sub

    End Class
End Namespace
