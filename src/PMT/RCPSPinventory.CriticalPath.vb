' Computes an activity-on-node critical-path schedule and writes it into the result grid: earliest
' start and finish, latest start and finish, and float for each activity. The first button's text
' records which phase runs next. RunSchedule either resumes at that phase or, at the start phase,
' validates the network and runs the forward pass, backward pass and float phases in one go.
' Intermediate times live in class arrays (_startTimes, _finishTimes, Averages, Variances) and the
' ResultCount cursor, so a resumed call continues from whatever state the previous call left.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits Form

    ''' <summary>
    ''' Drives the whole computation through GoTo labels rather than separate methods, so the labels
    ''' Vorwaerts, Rueckwaerts and Puffer double as entry points for the phase-by-phase button.
    ''' </summary>
    Private Sub RunSchedule(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Aktivitaet As Integer
        Dim Nummer As Integer
        Dim Nachbar As Integer
        Dim i As Integer
        Dim Fehlt As Integer
        ' Indexed 1 to _activityCount.
        Dim Verbunden(_activityCount) As Integer
        Dim Meldung As String

        For Aktivitaet = 1 To _activityCount
            _timestamps(Aktivitaet) = 0
        Next

        ' Any button text other than the start step dispatches to a later phase. In that case the
        ' header setup, step prompt, validation and ResetArrays are all skipped.
        If GetButtonText(GetFirstButton(Me)) <> GetResourceByIndex(5418) & SharedState.StepStart Then
            If GetButtonText(GetFirstButton(Me)) = GetResourceByIndex(5418) & SharedState.StepForward Then GoTo Vorwaerts
            If GetButtonText(GetFirstButton(Me)) = GetResourceByIndex(5418) & SharedState.StepBackward Then GoTo Rueckwaerts
            If GetButtonText(GetFirstButton(Me)) = GetResourceByIndex(5418) & SharedState.StepFloat Then GoTo Puffer
            ' The Gantt step rebuilds the chart, either from the schedule when _hasData is set or
            ' directly otherwise, and then returns the button to the start step.
            If GetButtonText(GetFirstButton(Me)) = GetResourceByIndex(5418) & SharedState.StepGantt Then
                SetControlVisible(GetList2Grid(Me), True)
                SetGridRowCount(GetGridRows(GetList2Grid(Me)), 1)
                If _hasData Then
                    Call BuildSchedule()
                Else
                    Call BuildGanttChart()
                End If
                Call bild3(0)
                SetButtonText(GetFirstButton(Me), GetResourceByIndex(5418) & SharedState.StepStart)
            End If
            Exit Sub
        End If

        ClearGrid(GetResultGrid(Me), ClearFlags.Content)

        SetGridCell(GetResultGrid(Me), 0, 0, SharedState.HeaderActivity)
        SetGridCell(GetResultGrid(Me), 0, 1, SharedState.HeaderEarliestStart & GetResourceByIndex(175842))
        SetGridCell(GetResultGrid(Me), 0, 2, SharedState.HeaderEarliestFinish & GetResourceByIndex(175842))
        SetGridCell(GetResultGrid(Me), 0, 3, SharedState.HeaderLatestStart & GetResourceByIndex(175842))
        SetGridCell(GetResultGrid(Me), 0, 4, SharedState.HeaderLatestFinish & GetResourceByIndex(175842))
        SetGridCell(GetResultGrid(Me), 0, 5, SharedState.HeaderFloat & GetResourceByIndex(175842))

        For Aktivitaet = 1 To _activityCount
            SetGridCell(GetResultGrid(Me), Aktivitaet, 0, UiDefaults.LabelTexts(Aktivitaet))
        Next

Schrittabfrage:
        ' With one resource or fewer the step is fixed at 1. Otherwise, if Gantt output is
        ' enabled, the user is asked for it, an empty answer ends the method, and a zero or
        ' unconvertible answer asks again.
        If _resourceCount <= 1 Then
            _currentStep = 1
        ElseIf _ganttEnabled Then
            Try
                Dim Eingabe As String = InputBox(SharedState.PromptStep & GetResourceByIndex(2432), GetFormTitle(Me), GetResourceByIndex(28086))
                If Eingabe = "" Then Exit Sub
                _currentStep = CInt(Val(Eingabe))
                If _currentStep = 0 Then GoTo Schrittabfrage
            Catch ex As Exception
                GoTo Schrittabfrage
            End Try
        End If

        Call ResetArrays()
        ResultCount = 0
        SetControlVisible(GetList2Grid(Me), True)

        ' Vorgaenger muessen kleinere Nummern haben
        For Aktivitaet = 1 To _activityCount
            ' The predecessor count of each activity is read from Durations. Every predecessor
            ' must carry a lower number than the activity, because the forward pass handles
            ' activities in ascending order and needs each predecessor finished first.
            For Nummer = 1 To UiDefaults.Durations(Aktivitaet)
                If UiDefaults.PredecessorTable(Aktivitaet, Nummer) >= Aktivitaet Then
                    Meldung = SharedState.MsgInvalidOrder & GetResourceByIndex(28152)
                    MsgBox(Meldung, MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Next
        Next

        ' Jede Aktivitaet muss verbunden sein
        For Aktivitaet = 1 To _activityCount
            Verbunden(Aktivitaet) = 0
            ' An activity counts as connected if it has at least one predecessor or at least one
            ' successor. Every activity that fails this test is appended to a single message
            ' before the method returns.
            If UiDefaults.Durations(Aktivitaet) > 0 Or UiDefaults.ChildCounts(Aktivitaet) > 0 Then
                Verbunden(Aktivitaet) = 1
            End If
        Next

        Fehlt = 0
        Meldung = SharedState.MsgUnconnected & GetResourceByIndex(2432)
        For Aktivitaet = 1 To _activityCount
            If Verbunden(Aktivitaet) = 0 Then
                Fehlt = 1
                Meldung = Meldung & Format(Aktivitaet, "")
            End If
        Next

        If Fehlt = 1 Then
            MsgBox(Meldung, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

Vorwaerts:
        ' Forward pass: ResultCount advances through activities 1 to _activityCount in order.
        ResultCount = ResultCount + 1
        SetGridRowCount(GetGridRows(GetList2Grid(Me)), 1)

        ' An activity with no predecessors starts at 0. Its row gets a finish time here, and that
        ' value is then recomputed the same way after the predecessor loop.
        If UiDefaults.Durations(ResultCount) = 0 Then
            _startTimes(ResultCount) = 0
            _finishTimes(ResultCount) = _startTimes(ResultCount) + UiDefaults.Factors(ResultCount)
            SetGridCell(GetResultGrid(Me), ResultCount, 1, Format(_startTimes(ResultCount), ""))
        End If

        For i = 1 To UiDefaults.Durations(ResultCount)
            Nachbar = UiDefaults.PredecessorTable(ResultCount, i)
            ' Earliest start is the largest predecessor finish plus the Slots lag between the two
            ' activities. Example: predecessors finishing at 4 with lag 1 and at 6 with lag 0 give
            ' a start of 6; with Factors 2 the activity then finishes at 8.
            If _finishTimes(Nachbar) + UiDefaults.Slots(Nachbar, ResultCount) > _startTimes(ResultCount) Then
                _startTimes(ResultCount) = _finishTimes(Nachbar) + UiDefaults.Slots(Nachbar, ResultCount)
            End If
            SetGridCell(GetResultGrid(Me), ResultCount, 1, Format(_startTimes(ResultCount), ""))
        Next

        _finishTimes(ResultCount) = _startTimes(ResultCount) + UiDefaults.Factors(ResultCount)
        SetGridCell(GetResultGrid(Me), ResultCount, 2, Format(_finishTimes(ResultCount), ""))

        If ResultCount <> _activityCount Then GoTo Vorwaerts
        ' Setting ResultCount to one past the last activity lets the backward pass begin by
        ' decrementing. _maxIterations = -1 marks that no negative latest start has been found
        ' yet.
        ResultCount = _activityCount + 1
        _maxIterations = -1

Rueckwaerts:
        SetGridRowCount(GetGridRows(GetList2Grid(Me)), 1)
        If ResultCount = 1 Then GoTo Puffer
        ResultCount = ResultCount - 1

        ' An activity with no successors takes its own earliest finish as its latest finish.
        If UiDefaults.ChildCounts(ResultCount) = 0 Then
            Variances(ResultCount) = _finishTimes(ResultCount)
            SetGridCell(GetResultGrid(Me), ResultCount, 4, Format(Variances(ResultCount), ""))
        End If

        If UiDefaults.ChildCounts(ResultCount) > 0 Then
            ' 9999999 seeds the minimum search over successors, so any real successor value
            ' replaces it.
            Variances(ResultCount) = 9999999
        End If

        For i = 1 To UiDefaults.ChildCounts(ResultCount)
            Nachbar = UiDefaults.Ranks(ResultCount, i)
            ' Latest finish is the smallest successor latest start minus the lag. Example:
            ' successors with latest starts 10 (lag 0) and 7 (lag 1) give 6; with Factors 2 the
            ' latest start becomes 4.
            If Averages(Nachbar) - UiDefaults.Slots(ResultCount, Nachbar) < Variances(ResultCount) Then
                Variances(ResultCount) = Averages(Nachbar) - UiDefaults.Slots(ResultCount, Nachbar)
            End If
            SetGridCell(GetResultGrid(Me), ResultCount, 4, Format(Variances(ResultCount), ""))
        Next

        Averages(ResultCount) = Variances(ResultCount) - UiDefaults.Factors(ResultCount)
        If Averages(ResultCount) < 0 Then
            _maxIterations = 0
        End If
        SetGridCell(GetResultGrid(Me), ResultCount, 3, Format(Averages(ResultCount), ""))

        GoTo Rueckwaerts

Puffer:
        For Aktivitaet = 1 To _activityCount
            ' Float is latest start minus earliest start. Finish times and latest finishes are
            ' copied into the backup arrays for later use.
            SetGridCell(GetResultGrid(Me), Aktivitaet, 5, Format(Averages(Aktivitaet) - _startTimes(Aktivitaet), ""))
            _backupFinishTimes(Aktivitaet) = _finishTimes(Aktivitaet)
            _floats(Aktivitaet) = Variances(Aktivitaet)
        Next

        Call gantt()
        Call MaschinenGantt()

        ' If any latest start came out negative, the button goes back to the start step instead of
        ' offering the Gantt step.
        If _maxIterations <> -1 Then
            SetButtonText(GetFirstButton(Me), GetResourceByIndex(5418) & SharedState.StepStart)
            Exit Sub
        End If

        SetButtonText(GetFirstButton(Me), GetResourceByIndex(5418) & SharedState.StepGantt)

        ' In step-by-step mode the first button is disabled and the Next button takes over.
        If IsMenuItemChecked(GetSchrittweiseToolStripMenuItem(Me)) Then
            SetControlEnabled(GetFirstButton(Me), False)
            SetControlVisible(GetNextButton(Me), True)
            SetControlEnabled(GetNextButton(Me), True)
        End If
    End Sub
End Class
End Namespace
