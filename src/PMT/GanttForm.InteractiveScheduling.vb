' Runs an interactive, click-by-click resource-constrained schedule in which each call of
' PSSInteraktiv advances one step, and the text of the "next" label acts as the state selector
' between an initialise phase, a candidate-and-start phase and a time-advance phase. The grid from
' GetGlsys supplies each activity's level (column 2), its demand (column 3) and, per level row,
' the capacity (column 5), while UiDefaults supplies predecessor tables, labels and durations.
' Static locals keep the running, done and candidate lists and the clock between clicks. Each step
' writes a log into GetList2, then shared code at ShowResult tags every activity for drawing and
' calls bild3.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
    Partial Public Class GanttForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Must be called repeatedly; after initialisation the same call falls straight into the
        ''' candidate phase because the label is changed before that test. Each later call either
        ''' starts one candidate or moves the clock to the next finish, until every activity has
        ''' started and the results are written.
        ''' </summary>
        Public Sub PSSInteraktiv()
            ' Static so the schedule survives between clicks; only the initialise phase and the
            ' finish branch reset them.
            Static currentTime As Integer
            ' The four lists are slot arrays indexed 1..20 with 0 meaning empty. Code that prints
            ' or tags them stops at the first 0, so entries must stay packed from slot 1, which
            ' also limits RowCount to 20.
            Static candidates(20) As Integer
            Static activeList(20) As Integer
            Static doneList(20) As Integer
            Static spareList(20) As Integer
            ' Remaining free capacity per level, indexed by level. It is reduced when an activity
            ' starts and given back when it finishes.
            Static levelCapacity(20) As Object
            ' Start and end time per activity index, fixed at the moment the activity is chosen.
            Static startTimes(20) As Object
            Static endTimes(20) As Object
            Static activeCount As Integer
            Static candidateCount As Integer
            Static doneCount As Integer
            Static stepCount As Integer
            ' Per-activity check flag in the candidate phase: -1 means still eligible, 0 means
            ' rejected, and every later check is skipped once it is 0.
            Static state As Integer
            Dim a, b, e, g, i, j As Integer
            Dim k As Object
            Dim n As CellRange
            Dim y() As Integer
            Dim z As String
            Dim fg As String
            Dim matched As Integer
            Dim sh() As Integer

            ' Initialise phase: clears all lists and the chart, reads levels, demands and
            ' capacities, then checks that the schedule is feasible at all.
            If GetNextLabel(Me).Text = GetResourceObject(109322) Then
                Array.Clear(_predecessorCounts, 0, _predecessorCounts.Length)
                Erase candidates
                Erase activeList
                Erase doneList
                Erase spareList
                ReDim candidates(20)
                ReDim activeList(20)
                ReDim doneList(20)
                ReDim spareList(20)
                ResetGantt(GetPomGanttChart(Me))
                RefreshGantt(GetPomGanttChart(Me))
                ' Ends up holding the highest level used; levels above 20 are clipped so they fit
                ' the 20-slot level arrays.
                _activityCount = -1
                For a = 1 To RowCount
                    Levels(a) = CInt(Val(GetGlsys(Me)(a, 2)))
                    If Levels(a) > 20 Then
                        Levels(a) = 20
                    End If
                    If Levels(a) > _activityCount Then
                        _activityCount = Levels(a)
                    End If
                Next
                ' y(level) collects the largest single-activity demand on each level, starting
                ' from -1.
                ReDim y(20)
                For a = 1 To 20
                    y(a) = -1
                Next
                For a = 1 To RowCount
                    RawValues(a) = CSng(CStr(GetGlsys(Me)(a, 3)))
                    b = Levels(a)
                    If RawValues(a) > y(b) Then
                        y(b) = CInt(RawValues(a))
                    End If
                Next
                ' An activity whose demand exceeds its level's full capacity could never start.
                ' For example, a demand of 6 against a capacity of 5 on level 2 adds level 2 to
                ' the message.
                z = ""
                For e = 1 To _activityCount
                    FillRatios(e) = CSng(CStr(GetGlsys(Me)(e, 5)))
                    If y(e) > FillRatios(e) Then
                        z = z & GetResourceObject(2248) & Format(e, GetResourceObject(2254))
                    End If
                Next
                If z <> "" Then
                    MsgBox(SharedState.TextCapacityError & GetResourceObject(2432) & z, MsgBoxStyle.Critical, Me.Text)
                    ' The label is left unchanged here, so the next click repeats initialisation
                    ' instead of scheduling.
                    GoTo ShowResult
                End If
                ' candidateCount is set to 0 again at the start of the candidate phase, so the 1
                ' only matters if ShowResult ran first.
                candidateCount = 1
                activeCount = 0
                doneCount = 0
                stepCount = 0
                currentTime = 0
                For e = 1 To _activityCount
                    ' Every level starts with its full capacity free.
                    levelCapacity(e) = FillRatios(e)
                Next
                ' Folds the mode number into 1..7; for example, 9 becomes 2 and 14 becomes 7.
                ' RankActivities then receives that mode and the matching mode text is logged.
                Do While _colorIndex > 7
                    _colorIndex = _colorIndex - 7
                Loop
                RankActivities(_colorIndex)
                Select Case _colorIndex
                    Case 1
                        AddGridItem(GetList2(Me), SharedState.TextModePrefix & GetResourceObject(2432) & SharedState.TextMode1)
                    Case 2
                        AddGridItem(GetList2(Me), SharedState.TextModePrefix & GetResourceObject(2432) & SharedState.TextMode2)
                    Case 3
                        AddGridItem(GetList2(Me), SharedState.TextModePrefix & GetResourceObject(2432) & SharedState.TextMode3)
                    Case 4
                        AddGridItem(GetList2(Me), SharedState.TextModePrefix & GetResourceObject(2432) & SharedState.TextMode4)
                    Case 5
                        AddGridItem(GetList2(Me), SharedState.TextModePrefix & GetResourceObject(2432) & SharedState.TextMode5)
                    Case 6
                        AddGridItem(GetList2(Me), SharedState.TextModePrefix & GetResourceObject(2432) & SharedState.TextMode6)
                    Case 7
                        AddGridItem(GetList2(Me), SharedState.TextModePrefix & GetResourceObject(2432) & SharedState.TextMode7)
                    Case Else
                End Select
                GetNextLabel(Me).Text = GetResourceObject(181002)
            End If

            ' Candidate phase: rebuilds the candidate list at currentTime from scratch, then
            ' starts at most one activity.
            If GetNextLabel(Me).Text = GetResourceObject(181002) Then
                GetList2(Me).Rows.Count = 1
                AddGridItem(GetList2(Me), SharedState.TextTime & GetResourceObject(180790) & SharedState.TextCurrent & GetResourceObject(180802) & Format(currentTime, ""))
                n = GetList2(Me).GetCellRange(GetList2(Me).Rows.Count - 1, 0)
                n.StyleNew.ForeColor = Color.Blue
                n.StyleNew.BackColor = FlexGridHelpers.Palette(2)
                ' Candidates and drawing tags are recomputed on every step rather than updated.
                For a = 1 To RowCount
                    candidates(a) = 0
                    _durationTicks(a) = 0
                Next
                candidateCount = 0
                Array.Clear(_predecessorCounts, 0, _predecessorCounts.Length)
                For a = 1 To RowCount
                    AddGridItem(GetList2(Me), SharedState.TextCheck & GetResourceObject(2248) & SharedState.TextActivity & GetResourceObject(2248) & UiDefaults.LabelTexts(a) & GetResourceObject(2656))
                    n = GetList2(Me).GetCellRange(GetList2(Me).Rows.Count - 1, 0)
                    n.StyleNew.ForeColor = Color.Blue
                    ' Every activity begins the checks as eligible.
                    state = -1
                    If state = -1 Then
                        If UiDefaults.Durations(a) = 0 Then
                            state = -1
                            AddGridItem(GetList2(Me), SharedState.TextNoPredecessors)
                        Else
                            state = -1
                            matched = 0
                            ' Counts how many of the activity's predecessors already appear in
                            ' doneList; it is ready only if all of them do.
                            For b = 1 To UiDefaults.Durations(a)
                                j = UiDefaults.PredecessorTable(a, b)
                                ' While nothing has finished, no predecessor can be done, so the
                                ' jump skips the done, running and capacity checks with the
                                ' activity already rejected.
                                If doneCount = 0 Then
                                    state = 0
                                    AddGridItem(GetList2(Me), SharedState.TextListPrefix & GetResourceObject(181024))
                                    GoTo CheckDone
                                End If
                                For i = 1 To doneCount
                                    If doneList(i) = j Then
                                        matched = matched + 1
                                        Exit For
                                    End If
                                Next
                            Next
                            If matched = UiDefaults.Durations(a) Then
                                state = -1
                                AddGridItem(GetList2(Me), SharedState.TextActivity & GetResourceObject(2248) & UiDefaults.LabelTexts(a) & GetResourceObject(2432) & SharedState.TextReady)
                            Else
                                state = 0
                                AddGridItem(GetList2(Me), SharedState.TextActivity & GetResourceObject(2248) & UiDefaults.LabelTexts(a) & GetResourceObject(2432) & SharedState.TextNotReady)
                            End If
                        End If
                    End If
CheckDone:
                    ' An activity already finished is rejected and tagged with status 2.
                    If state = -1 Then
                        For j = 1 To doneCount
                            If doneList(j) = a Then
                                state = 0
                                AddGridItem(GetList2(Me), SharedState.TextActivity & GetResourceObject(2248) & UiDefaults.LabelTexts(a) & GetResourceObject(2432) & SharedState.TextDone)
                                _predecessorCounts(a) = 2
                                Exit For
                            End If
                        Next
                    End If
                    ' An activity already running is rejected and tagged with status 1.
                    If state = -1 Then
                        For j = 1 To activeCount
                            If activeList(j) = a Then
                                state = 0
                                AddGridItem(GetList2(Me), SharedState.TextActivity & GetResourceObject(2248) & UiDefaults.LabelTexts(a) & GetResourceObject(2432) & SharedState.TextRunning)
                                _predecessorCounts(a) = 1
                                Exit For
                            End If
                        Next
                    End If
                    ' Rejected if its demand exceeds what is still free on its level; that free
                    ' amount is shown in the message.
                    If state = -1 Then
                        If RawValues(a) > levelCapacity(Levels(a)) Then
                            state = 0
                            CallByName(GetList2(Me), CStr(GetResourceObject(34982)), CallType.Method, SharedState.TextActivity & GetResourceObject(2248) & UiDefaults.LabelTexts(a) & GetResourceObject(181044) & levelCapacity(Levels(a)) & GetResourceObject(181080) & Str(Levels(a)) & GetResourceObject(181106))
                        End If
                    End If
                    ' Stores the activity in the first free candidate slot and gives it a
                    ' tentative start at currentTime, with an end one duration later, plus status
                    ' 3.
                    If state = -1 Then
                        For j = 1 To RowCount
                            If candidates(j) = 0 Then
                                candidateCount = candidateCount + 1
                                candidates(j) = a
                                AddGridItem(GetList2(Me), SharedState.TextActivity & GetResourceObject(2248) & UiDefaults.LabelTexts(a) & GetResourceObject(2248) & SharedState.TextCandidate)
                                _deviations(a) = currentTime
                                _values(a) = _deviations(a) + UiDefaults.Factors(a)
                                _predecessorCounts(a) = 3
                                Exit For
                            End If
                        Next
                    End If
                Next
                ' gantt2 runs after the statuses are set, so it sees the fresh candidate set.
                gantt2()
                AddGridItem(GetList2(Me), SharedState.TextCurrentTime & GetResourceObject(180802) & CStr(currentTime))
                n = GetList2(Me).GetCellRange(GetList2(Me).Rows.Count - 1, 0)
                n.StyleNew.BackColor = FlexGridHelpers.Palette(4)
                ' Builds the running, done and candidate lines by joining labels until the next
                ' slot is 0 or RowCount is reached, which only works because the lists are packed.
                fg = SharedState.TextListPrefix & GetResourceObject(180838)
                If activeCount > 0 Then
                    For a = 1 To RowCount
                        fg = fg & UiDefaults.LabelTexts(activeList(a))
                        If Not (a < RowCount AndAlso activeList(a + 1) > 0) Then Exit For
                        fg = fg & GetResourceObject(5734)
                    Next
                End If
                AddGridItem(GetList2(Me), fg & GetResourceObject(59340))
                n = GetList2(Me).GetCellRange(GetList2(Me).Rows.Count - 1, 0)
                n.StyleNew.ForeColor = Color.Red
                n.StyleNew.BackColor = SystemColors.Info
                fg = SharedState.TextListPrefix & GetResourceObject(180856)
                If doneCount > 0 Then
                    For a = 1 To RowCount
                        fg = fg & UiDefaults.LabelTexts(doneList(a))
                        If Not (a < RowCount AndAlso doneList(a + 1) > 0) Then Exit For
                        fg = fg & GetResourceObject(5734)
                    Next
                End If
                AddGridItem(GetList2(Me), fg & GetResourceObject(59340))
                n = GetList2(Me).GetCellRange(GetList2(Me).Rows.Count - 1, 0)
                n.StyleNew.ForeColor = Color.Red
                n.StyleNew.BackColor = SystemColors.Info
                fg = SharedState.TextListPrefix & GetResourceObject(180874)
                If candidateCount > 0 Then
                    For a = 1 To RowCount
                        fg = fg & UiDefaults.LabelTexts(candidates(a))
                        If Not (a < RowCount AndAlso candidates(a + 1) > 0) Then Exit For
                        fg = fg & GetResourceObject(5734)
                    Next
                End If
                AddGridItem(GetList2(Me), fg & GetResourceObject(59340))
                n = GetList2(Me).GetCellRange(GetList2(Me).Rows.Count - 1, 0)
                n.StyleNew.ForeColor = Color.Red
                n.StyleNew.BackColor = SystemColors.Info
                ' With no candidate left, the label switches to the time-advance phase for the
                ' next click.
                If candidateCount = 0 Then
                    GetNextLabel(Me).Text = GetResourceObject(181128)
                Else
                    ' Chooses the candidate with the lowest _criticalPath value. The strict <
                    ' keeps the earliest slot on ties, and only values below 9999 can be chosen.
                    k = 9999
                    For a = 1 To candidateCount
                        If _criticalPath(candidates(a)) < k Then
                            k = _criticalPath(candidates(a))
                            g = candidates(a)
                        End If
                    Next
                    startTimes(g) = currentTime
                    ' For example, with currentTime 4 and Factors(g) 3, the activity runs from 4
                    ' to 7.
                    endTimes(g) = startTimes(g) + UiDefaults.Factors(g)
                    If Not UiDefaults.IsDebugMode Then
                        AddGridItem(GetList2(Me), SharedState.TextSelected & GetResourceObject(2248) & UiDefaults.LabelTexts(g) & GetResourceObject(2248) & SharedState.TextLevel & GetResourceObject(2248) & CStr(Levels(g)))
                        AddGridItem(GetList2(Me), SharedState.TextStart & GetResourceObject(2248) & Format(startTimes(g), "") & GetResourceObject(2248) & SharedState.TextEnd & GetResourceObject(10664) & Format(endTimes(g), ""))
                    End If
                    _values(g) = CSng(endTimes(g))
                    _deviations(g) = CSng(startTimes(g))
                    ' Status 1 marks the chosen activity as running for gantt2 and the checks.
                    _predecessorCounts(g) = 1
                    ' The count is raised before the slot search, so it relies on a free slot
                    ' existing among the first RowCount entries.
                    activeCount = activeCount + 1
                    For a = 1 To RowCount
                        If activeList(a) = 0 Then
                            If Not UiDefaults.IsDebugMode Then
                                AddGridItem(GetList2(Me), SharedState.TextActivity & GetResourceObject(2248) & UiDefaults.LabelTexts(g) & GetResourceObject(2248) & SharedState.TextStarted)
                            End If
                            n = GetList2(Me).GetCellRange(GetList2(Me).Rows.Count - 1, 0)
                            n.StyleNew.BackColor = Color.AliceBlue
                            n.StyleNew.ForeColor = Color.Red
                            activeList(a) = g
                            Exit For
                        End If
                    Next
                    ' Only a positive demand takes capacity; the same amount is returned when the
                    ' activity finishes.
                    If RawValues(g) > 0 Then
                        e = Levels(g)
                        levelCapacity(e) = levelCapacity(e) - RawValues(g)
                    End If
                    ' The label stays in the candidate phase, so the next click re-evaluates at
                    ' the same time with less capacity free.
                    GetNextLabel(Me).Text = GetResourceObject(181002)
                End If
            ElseIf GetNextLabel(Me).Text = GetResourceObject(181128) Then
                ' Time-advance or finish phase, reached only when no candidate was found.
                GetList2(Me).Rows.Count = 1
                ' Finishes once every activity is running or done; end times are already fixed, so
                ' the results can be written even though some activities are still running.
                If activeCount + doneCount = RowCount Then
                    ClearGridRange(GetErgeb(Me), 0, 3)
                    GetErgeb(Me)(0, 1) = SharedState.TextStart
                    GetErgeb(Me)(0, 2) = SharedState.TextEnd
                    For a = 1 To RowCount
                        _values(a) = CSng(endTimes(a))
                        _deviations(a) = CSng(startTimes(a))
                        GetErgeb(Me)(a, 1) = Format(_deviations(a), "")
                        GetErgeb(Me)(a, 2) = Format(_values(a), "")
                    Next
                    ' Column 0 takes a sixth of the grid width, and columns 1 to 5 copy that
                    ' width, so six equal columns fill the client area.
                    With CType(GetErgeb(Me), C1FlexGrid)
                        .Cols(0).Width = CInt(.ClientSize.Width / 6)
                        .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                        .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                        For a = 1 To 5
                            .Cols(a).Width = .Cols(a - 1).Width
                            .Cols(a).TextAlign = TextAlignEnum.CenterCenter
                            .Cols(a).TextAlignFixed = TextAlignEnum.CenterCenter
                        Next
                    End With
                    ResetGantt(GetPomGanttChart(Me))
                    RefreshGantt(GetPomGanttChart(Me))
                    gantt()
                    ' Lists are emptied for the next run, but the counters are reset only by the
                    ' next initialisation.
                    Erase candidates
                    Erase activeList
                    Erase doneList
                    Erase spareList
                    ReDim candidates(20)
                    ReDim activeList(20)
                    ReDim doneList(20)
                    ReDim spareList(20)
                    For a = 1 To RowCount
                        _durationTicks(a) = 0
                    Next
                    ' Turns the UI back to a fresh start: the start button is enabled and the next
                    ' button is disabled.
                    GetButton1(Me).Text = GetResourceObject(5418) & SharedState.TextStart
                    GetButton1(Me).Enabled = True
                    GetNextLabel(Me).Text = SharedState.TextStart
                    GetNextButton(Me).Enabled = False
                ElseIf activeCount = 0 Then
                    ' Nothing is eligible and nothing is running, so the clock cannot advance; the
                    ' label stays in this phase.
                    MsgBox(SharedState.TextError & GetResourceObject(180934), MsgBoxStyle.OkOnly)
                Else
                    AddGridItem(GetList2(Me), SharedState.TextTime & GetResourceObject(181148))
                    n = GetList2(Me).GetCellRange(GetList2(Me).Rows.Count - 1, 0)
                    n.StyleNew.ForeColor = Color.Blue
                    n.StyleNew.BackColor = FlexGridHelpers.Palette(1)
                    ' Moves the clock to the earliest end among running activities. The <= writes
                    ' a log line for every activity that matches or lowers the running minimum,
                    ' not only the final one.
                    currentTime = 9999
                    For a = 1 To activeCount
                        If endTimes(activeList(a)) <= currentTime Then
                            currentTime = CInt(endTimes(activeList(a)))
                            g = activeList(a)
                            CallByName(GetList2(Me), CStr(GetResourceObject(34982)), CallType.Method, SharedState.TextActivity & GetResourceObject(2248) & UiDefaults.LabelTexts(activeList(a)) & GetResourceObject(2248) & SharedState.TextEnd & GetResourceObject(2248) & endTimes(activeList(a)))
                        End If
                    Next
                    ' Every running activity ending exactly at the new time finishes together, is
                    ' appended to doneList and gives its demand back to its level.
                    For a = 1 To activeCount
                        If endTimes(activeList(a)) = currentTime Then
                            doneCount = doneCount + 1
                            doneList(doneCount) = activeList(a)
                            AddGridItem(GetList2(Me), SharedState.TextActivity & GetResourceObject(2248) & UiDefaults.LabelTexts(activeList(a)) & SharedState.TextFinished)
                            e = Levels(activeList(a))
                            levelCapacity(e) = levelCapacity(e) + RawValues(activeList(a))
                            _predecessorCounts(activeList(a)) = 2
                        End If
                    Next
                    ' gantt2 is called while the finished activities are still in activeList;
                    ' their slots are cleared afterwards.
                    gantt2()
                    For a = 1 To activeCount
                        If endTimes(activeList(a)) = currentTime Then
                            activeList(a) = 0
                        End If
                    Next
                    ' Compacts activeList so that no gaps remain. For example, [A,B,C] with B and
                    ' C ending now becomes [A,0,0] after clearing, and stays packed from slot 1.
                    ReDim sh(RowCount)
                    j = 0
                    For a = 1 To RowCount
                        If activeList(a) > 0 Then
                            j = j + 1
                            sh(j) = activeList(a)
                        End If
                    Next
                    For a = 1 To RowCount
                        activeList(a) = sh(a)
                    Next
                    ' Recounts the running activities from the compacted list, because several may
                    ' have finished at once.
                    activeCount = 0
                    For a = 1 To RowCount
                        If activeList(a) > 0 Then
                            activeCount = activeCount + 1
                        End If
                    Next
                    ' Back to the candidate phase, so the next click looks for activities freed by
                    ' the finishes.
                    GetNextLabel(Me).Text = GetResourceObject(181002)
                End If
            End If

' Tags activities for bild3: running 1, done 2, candidate 3. The later loops overwrite the earlier
' ones, and each loop stops at the first empty slot.
ShowResult:
            If activeCount > 0 Then
                For a = 1 To RowCount
                    _durationTicks(activeList(a)) = 1
                    If Not (a < RowCount AndAlso activeList(a + 1) > 0) Then Exit For
                Next
            End If
            If doneCount > 0 Then
                For a = 1 To RowCount
                    _durationTicks(doneList(a)) = 2
                    If Not (a < RowCount AndAlso doneList(a + 1) > 0) Then Exit For
                Next
            End If
            If candidateCount > 0 Then
                For a = 1 To RowCount
                    _durationTicks(candidates(a)) = 3
                    If Not (a < RowCount AndAlso candidates(a + 1) > 0) Then Exit For
                Next
            End If
            ' After drawing, the log is scrolled so its last row is on top.
            bild3(0)
            GetList2(Me).TopRow = GetList2(Me).Rows.Count - 1
        End Sub

    End Class
End Namespace
