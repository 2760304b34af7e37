' Builds a resource-constrained schedule stage by stage, writing a trace of every decision into
' List2. On success it fills GridResult and redraws the charts. Resource indexes, demands and
' capacities come from GridSystem and GridMatrix, and the run stops before scheduling if one
' activity's demand exceeds its resource's capacity. Each loop pass rebuilds the set of activities
' whose predecessors are finished and whose demands fit the remaining capacity. If any exist, the
' one with the smallest Amounts value starts now; otherwise time jumps to the earliest finish
' among running activities and their resources are released.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits System.Windows.Forms.Form

        Private Sub BuildGanttChart()
            Dim act, pred, res, chosen, pos2, currentTime As Integer
            ' Activity lists hold activity numbers packed from slot 1 upward, with 0 marking an
            ' empty slot; slot 0 is unused.
            Dim eligible(20), active(20), finished(20) As Integer
            ' Indexed by activity number, not by list position; actFinish is read back when
            ' results are written.
            Dim actStart(20), actFinish(20) As Object
            Dim activeCount, eligibleCount, finishedCount As Object
            Dim ok, pos As Integer
            Dim minPriority As Object
            Dim cellRange As CellRange
            Dim errorList As String
            Dim line As String
            Dim compact() As Integer
            Dim predDone As Integer

            ' Every exit path below calls EndUpdate before leaving, so the grid does not stay
            ' frozen.
            List2.BeginUpdate()
            ' Starts at -1 and ends as the largest resource index in column 2, capped at 20;
            ' indexes 1, 3 and 2 give 3 resources.
            _resourceCount = -1
            For act = 1 To _activityCount
                ColorIndexes(act) = CInt(Val(GridSystem(act, 2)))
                If ColorIndexes(act) > 20 Then ColorIndexes(act) = 20
                If ColorIndexes(act) > _resourceCount Then _resourceCount = ColorIndexes(act)
            Next

            ' Here pred walks activities, copying each activity's demand per resource from
            ' GridMatrix.
            For pred = 1 To _activityCount
                For res = 1 To _resourceCount
                    _precedenceMatrix(pred, res) = CInt(GridMatrix(pred, res))
                Next
            Next

            ' Records the peak demand that any single activity places on each resource.
            Dim maxDemand(20) As Integer
            For res = 1 To 20
                maxDemand(res) = -1
                For pred = 1 To _activityCount
                    If _precedenceMatrix(pred, res) > maxDemand(res) Then maxDemand(res) = _precedenceMatrix(pred, res)
                Next
            Next

            errorList = ""
            ' Capacity is read from column 3 into ActivityStarts. A resource whose peak demand
            ' exceeds it is listed: capacity 4 with a demand of 6 means that activity could never
            ' start.
            For res = 1 To _resourceCount
                ActivityStarts(res) = CInt(Val(CStr(GridSystem(res, 3))))
                If maxDemand(res) > ActivityStarts(res) Then
                    errorList = errorList & GetResourceByIndex(2248) & Format(res, GetResourceByIndex(2254))
                End If
            Next
            If errorList <> "" Then
                MsgBox(Localization.SharedState.TextCapacityError & GetResourceByIndex(2432) & errorList, MsgBoxStyle.Critical, Me.Text)
                List2.EndUpdate()
                Exit Sub
            End If

            ' Nothing runs or has finished at time 0, and all capacity is free.
            eligibleCount = 1
            activeCount = 0
            finishedCount = 0
            currentTime = 0
            Dim available(20) As Object
            For res = 1 To _resourceCount
                available(res) = ActivityStarts(res)
            Next

            ' Folds the mode into 1..7 by repeated subtraction, so 10 becomes 3 and 14 becomes 7;
            ' values of 0 or less stay as they are and print no mode line.
            Do While _bestValue > 7
                _bestValue = _bestValue - 7
            Loop
            ' Amounts is read later as the priority, with the smaller value chosen first.
            RankActivities(_bestValue)

            Select Case _bestValue
                Case 1
                    List2.AddItem(Localization.SharedState.TextMode & GetResourceByIndex(2432) & Localization.SharedState.TextMode1)
                Case 2
                    List2.AddItem(Localization.SharedState.TextMode & GetResourceByIndex(2432) & Localization.SharedState.TextMode2)
                Case 3
                    List2.AddItem(Localization.SharedState.TextMode & GetResourceByIndex(2432) & Localization.SharedState.TextMode3)
                Case 4
                    List2.AddItem(Localization.SharedState.TextMode & GetResourceByIndex(2432) & Localization.SharedState.TextMode4)
                Case 5
                    List2.AddItem(Localization.SharedState.TextMode & GetResourceByIndex(2432) & Localization.SharedState.TextMode5)
                Case 6
                    List2.AddItem(Localization.SharedState.TextMode & GetResourceByIndex(2432) & Localization.SharedState.TextMode6)
                Case 7
                    List2.AddItem(Localization.SharedState.TextMode & GetResourceByIndex(2432) & Localization.SharedState.TextMode7)
            End Select

            ' Each pass is one stage that either starts a single activity or advances time.
            ' Starting does not move the clock, so several activities can start at the same time
            ' over successive passes.
            Do
                List2.AddItem(Localization.SharedState.TextStage & GetResourceByIndex(180790) & Localization.SharedState.TextTime & GetResourceByIndex(180802) & Format(currentTime, ""))
                cellRange = List2.GetCellRange(List2.Rows.Count - 1, 0)
                cellRange.StyleNew.ForeColor = Color.Blue
                cellRange.StyleNew.BackColor = Helpers.FlexGridHelpers.Palette(2)

                ' The eligible set is rebuilt from scratch because available capacity and the
                ' finished list change between stages.
                For act = 1 To _activityCount
                    eligible(act) = 0
                Next
                eligibleCount = 0

                For act = 1 To _activityCount
                    ok = -1
                    If ok = -1 Then
                        ' Here Durations(act) is the number of predecessors and PredecessorTable
                        ' holds their activity numbers; 0 means no predecessors.
                        If Geometry.UiDefaults.Durations(act) = 0 Then
                            ok = -1
                        Else
                            ok = -1
                            predDone = 0
                            For pred = 1 To Geometry.UiDefaults.Durations(act)
                                pos = Geometry.UiDefaults.PredecessorTable(act, pred)
                                ' With nothing finished yet, any activity that has predecessors is
                                ' rejected at once.
                                If finishedCount = 0 Then
                                    ok = 0
                                    Exit For
                                End If
                                For pos2 = 1 To finishedCount
                                    If finished(pos2) = pos Then
                                        predDone = predDone + 1
                                        Exit For
                                    End If
                                Next
                            Next
                            ' Ready only if every listed predecessor was found in the finished
                            ' list.
                            If predDone = Geometry.UiDefaults.Durations(act) Then
                                ok = -1
                            Else
                                ok = 0
                            End If
                        End If
                    End If

                    If ok = -1 Then
                        For pos = 1 To finishedCount
                            If finished(pos) = act Then
                                ok = 0
                                Exit For
                            End If
                        Next
                    End If

                    ' Activities already running are excluded, as are finished ones above.
                    If ok = -1 Then
                        For pos = 1 To activeCount
                            If active(pos) = act Then
                                ok = 0
                                Exit For
                            End If
                        Next
                    End If

                    ' Demands are checked against what is left now, not full capacity; one
                    ' shortfall is enough to block the activity.
                    If ok = -1 Then
                        For res = 1 To _resourceCount
                            If _precedenceMatrix(act, res) > available(res) Then ok = 0
                        Next
                    End If

                    If ok = -1 Then
                        ' Fills the first empty slot, so the eligible list stays packed in
                        ' ascending activity order.
                        For pos = 1 To _activityCount
                            If eligible(pos) = 0 Then
                                eligibleCount = eligibleCount + 1
                                eligible(pos) = act
                                List2.AddItem(Localization.SharedState.TextActivity & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(act) & GetResourceByIndex(2248) & Localization.SharedState.TextEligible)
                                Exit For
                            End If
                        Next
                    End If
                Next

                List2.AddItem(Localization.SharedState.TextCurrentTime & GetResourceByIndex(2248) & currentTime)
                cellRange = List2.GetCellRange(List2.Rows.Count - 1, 0)
                cellRange.StyleNew.BackColor = Helpers.FlexGridHelpers.Palette(4)

                ' Label joining stops at the first empty slot, which relies on these lists being
                ' packed.
                line = Localization.SharedState.TextListPrefix & GetResourceByIndex(180838)
                If activeCount > 0 Then
                    For act = 1 To _activityCount
                        line = line & Geometry.UiDefaults.LabelTexts(active(act))
                        If act < _activityCount AndAlso active(act + 1) > 0 Then
                            line = line & GetResourceByIndex(5734)
                        Else
                            Exit For
                        End If
                    Next
                End If
                List2.AddItem(line & GetResourceByIndex(59340))
                cellRange = List2.GetCellRange(List2.Rows.Count - 1, 0)
                cellRange.StyleNew.ForeColor = Color.Red
                cellRange.StyleNew.BackColor = SystemColors.Info

                line = Localization.SharedState.TextListPrefix & GetResourceByIndex(180856)
                If finishedCount > 0 Then
                    For act = 1 To _activityCount
                        line = line & Geometry.UiDefaults.LabelTexts(finished(act))
                        If act < _activityCount AndAlso finished(act + 1) > 0 Then
                            line = line & GetResourceByIndex(5734)
                        Else
                            Exit For
                        End If
                    Next
                End If
                List2.AddItem(line & GetResourceByIndex(59340))
                cellRange = List2.GetCellRange(List2.Rows.Count - 1, 0)
                cellRange.StyleNew.ForeColor = Color.Red
                cellRange.StyleNew.BackColor = SystemColors.Info

                line = Localization.SharedState.TextListPrefix & GetResourceByIndex(180874)
                If eligibleCount > 0 Then
                    For act = 1 To _activityCount
                        line = line & Geometry.UiDefaults.LabelTexts(eligible(act))
                        If act < _activityCount AndAlso eligible(act + 1) > 0 Then
                            line = line & GetResourceByIndex(5734)
                        Else
                            Exit For
                        End If
                    Next
                End If
                List2.AddItem(line & GetResourceByIndex(59340))
                cellRange = List2.GetCellRange(List2.Rows.Count - 1, 0)
                cellRange.StyleNew.ForeColor = Color.Red
                cellRange.StyleNew.BackColor = SystemColors.Info

                If eligibleCount = 0 Then
                    ' No candidate remains and every activity is running or finished, so actFinish
                    ' holds a finish time for all of them.
                    If activeCount + finishedCount = _activityCount Then
                        ClearGridCells(GridResult, 0, 3)
                        GridResult(0, 1) = Localization.SharedState.TextStartHeader
                        GridResult(0, 2) = Localization.SharedState.TextFinishHeader
                        For act = 1 To _activityCount
                            _finishTimes(act) = CSng(actFinish(act))
                            ' Start is rebuilt as finish minus Factors, the same duration added
                            ' when the activity was started.
                            _startTimes(act) = _finishTimes(act) - Geometry.UiDefaults.Factors(act)
                            ' Start and finish are also copied into Averages and Variances before
                            ' the chart routines run.
                            Averages(act) = _startTimes(act)
                            Variances(act) = _finishTimes(act)
                            GridResult(act, 1) = Format(_startTimes(act), "")
                            GridResult(act, 2) = Format(_finishTimes(act), "")
                        Next
                        Gantt1.Reset()
                        Gantt1.Refresh()
                        RessourcenBelastung()
                        gantt()
                        MaschinenGantt()
                        List2.EndUpdate()
                        Exit Sub
                    End If

                    ' Nothing can start and nothing is running, yet work remains: some activity's
                    ' predecessors never all finish.
                    If activeCount = 0 Then
                        MsgBox(Localization.SharedState.TextDeadlock & GetResourceByIndex(180934))
                        List2.EndUpdate()
                        Exit Sub
                    End If

                    List2.AddItem(Localization.SharedState.TextStage & GetResourceByIndex(180992))
                    cellRange = List2.GetCellRange(List2.Rows.Count - 1, 0)
                    cellRange.StyleNew.ForeColor = Color.Blue
                    cellRange.StyleNew.BackColor = Helpers.FlexGridHelpers.Palette(1)

                    ' 9999 is the search sentinel. The comparison uses <=, and a trace line is
                    ' written each time the running minimum is matched or lowered.
                    currentTime = 9999
                    For act = 1 To activeCount
                        If actFinish(active(act)) <= currentTime Then
                            currentTime = CInt(actFinish(active(act)))
                            chosen = active(act)
                            CallByName(List2, GetResourceByIndex(34982), CallType.Method, Localization.SharedState.TextActivity & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(active(act)) & GetResourceByIndex(2248) & Localization.SharedState.TextFinishHeader & GetResourceByIndex(2248) & actFinish(active(act)))
                        End If
                    Next

                    ' Every running activity ending at the new time finishes together and returns
                    ' its demand. With capacity 5, an activity using 3 takes available from 2 back
                    ' to 5.
                    For act = 1 To activeCount
                        If actFinish(active(act)) = currentTime Then
                            finishedCount = finishedCount + 1
                            finished(finishedCount) = active(act)
                            List2.AddItem(Localization.SharedState.TextActivity & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(active(act)) & GetResourceByIndex(2248) & Localization.SharedState.TextFinished)
                            For res = 1 To _resourceCount
                                available(res) = available(res) + _precedenceMatrix(active(act), res)
                                CallByName(List2, GetResourceByIndex(34982), CallType.Method, Localization.SharedState.TextResource & GetResourceByIndex(2248) & res.ToString & GetResourceByIndex(2248) & Localization.SharedState.TextAvailable & GetResourceByIndex(2248) & available(res))
                            Next
                        End If
                    Next

                    ' Slots are cleared only after the release loop, which still needs the
                    ' activity numbers.
                    For act = 1 To activeCount
                        If actFinish(active(act)) = currentTime Then active(act) = 0
                    Next

                    ' Repacks the active list so the first zero slot is the next free one and
                    ' label joining sees every running activity.
                    ReDim compact(_activityCount)
                    pos = 0
                    For act = 1 To _activityCount
                        If active(act) > 0 Then
                            pos = pos + 1
                            compact(pos) = active(act)
                        End If
                    Next
                    For act = 1 To _activityCount
                        active(act) = compact(act)
                    Next

                    activeCount = 0
                    For act = 1 To _activityCount
                        If active(act) > 0 Then activeCount = activeCount + 1
                    Next
                Else
                    ' Strict < means ties go to the earliest eligible entry, the lowest activity
                    ' number. Example: A and B each need 3 of a capacity-5 resource, Amounts 1 and
                    ' 2. A starts at 0, leaving 2, so B no longer fits. The next stage advances
                    ' time to A's finish, say 4, and B starts at 4.
                    minPriority = 9999
                    For act = 1 To eligibleCount
                        If Amounts(eligible(act)) < minPriority Then
                            minPriority = Amounts(eligible(act))
                            chosen = eligible(act)
                        End If
                    Next

                    actStart(chosen) = currentTime
                    ' The finish is fixed when the activity starts; the time-advance step later
                    ' compares these values to pick which activities end.
                    actFinish(chosen) = actStart(chosen) + Geometry.UiDefaults.Factors(chosen)

                    For res = 1 To _resourceCount
                        If _precedenceMatrix(chosen, res) > 0 Then
                            List2.AddItem(Localization.SharedState.TextStartActivity & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(chosen) & GetResourceByIndex(2248) & Localization.SharedState.TextResourceLabel & GetResourceByIndex(2248) & res.ToString & GetResourceByIndex(19298) & Format(actStart(chosen), "") & GetResourceByIndex(44684) & Format(actFinish(chosen) & GetResourceByIndex(5740), ""))
                        End If
                    Next

                    ' Since the list is packed, the first zero slot found below is right after the
                    ' existing entries.
                    activeCount = activeCount + 1
                    For act = 1 To _activityCount
                        If active(act) = 0 Then
                            List2.AddItem(Localization.SharedState.TextActivity & GetResourceByIndex(2248) & Geometry.UiDefaults.LabelTexts(chosen) & GetResourceByIndex(2248) & Localization.SharedState.TextStarted)
                            active(act) = chosen
                            Exit For
                        End If
                    Next

                    ' Cannot go negative, because eligibility already required each demand to be
                    ' within what was available.
                    For res = 1 To _resourceCount
                        If _precedenceMatrix(chosen, res) > 0 Then
                            available(res) = available(res) - _precedenceMatrix(chosen, res)
                        End If
                        CallByName(List2, GetResourceByIndex(34982), CallType.Method, Localization.SharedState.TextResource & GetResourceByIndex(2248) & res.ToString & GetResourceByIndex(2248) & Localization.SharedState.TextAvailable & GetResourceByIndex(2248) & available(res))
                    Next
                End If
            Loop
        End Sub

    End Class
End Namespace
