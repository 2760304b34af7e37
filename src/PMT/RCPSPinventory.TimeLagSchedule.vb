' Builds a start-time schedule for the activities with a priority-rule loop that respects
' predecessor time lags and per-period resource feasibility, then shows the result. Lags and
' earliest starts come from the shared UiDefaults tables and the activity start times; resource
' limits and the horizon are read from the system grid. Each round, the activities whose
' predecessors are all scheduled and whose earliest start is lowest compete. The one with the
' smallest Amounts value is placed if IsFeasible accepts it at that earliest start; otherwise
' later earliest starts are pushed back. Every step is logged to the list grid, then the times go
' to the result grid and the Gantt chart.
Imports System.Drawing.Printing
Imports C1.Win.FlexChart
Imports C1.Chart
Imports C1.Win.C1FlexGrid
Imports System.Management
Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Polled during each start-time search in RunScheduling; when True the method returns at once,
    ''' before any results are written.
    ''' </summary>
    Dim _abortScheduling As Boolean

    ''' <summary>
    ''' Fills _finishTimes and _startTimes, and adds to Usage the per-period resource load of each
    ''' placed activity, which IsFeasible can then test against.
    ''' </summary>
    Private Sub RunScheduling()
        Dim act As Integer
        Dim scheduled As New List(Of Integer)
        Dim eligible As New List(Of Integer)
        Dim candidates As New List(Of Integer)
        Dim allActivities As New List(Of Integer)
        Dim unscheduled As New List(Of Integer)
        ' s holds the chosen start and u the current earliest start per activity, indexed
        ' 1.._activityCount, so at most 20 activities fit.
        Dim s(20) As Integer
        Dim u(20) As Integer
        Dim v As Integer = 0
        Dim w As Integer = 0
        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim z As String = ""
        Dim k As Integer
        Dim n As Integer
        Dim o As Integer
        Dim p As Integer
        Dim sl As String
        Dim colName As String
        Dim colStart As String
        Dim colFinish As String
        Dim allDone As Boolean
        Dim minAmount As Integer
        Dim minIndex As Integer

        ' Usage is indexed by resource and time period; periods run up to twice the rounded
        ' Variances entry of the last activity, and every placed activity must finish within that
        ' range.
        Usage = New Integer(_resourceCount + 1, CInt(RoundValue(Variances(_activityCount) * 2.0F))) {}
        Dim lags(20, 20) As Integer

        ' For each predecessor n of k, the lag is n's Factors value plus the Slots entry, rounded,
        ' so k may start no sooner than that after n starts.
        For act = 1 To _activityCount
            For k = 1 To _activityCount
                For d As Integer = 1 To Geometry.UiDefaults.Durations(k)
                    n = GetIntMatrixValue(Geometry.UiDefaults.PredecessorTable, k, d)
                    SetIntMatrixValue(lags, n, k, CInt(RoundValue(Geometry.UiDefaults.Factors(n) + GetFloatMatrixValue(Geometry.UiDefaults.Slots, n, k))))
                Next
            Next
        Next

        s(0) = 0
        y = 0
        For act = 1 To _activityCount
            allActivities.Add(act)
            unscheduled.Add(act)
            ' Earliest starts begin at the rounded current start times and are only ever raised
            ' below, through MaxInt.
            u(act) = CInt(RoundValue(_startTimes(act)))
        Next

        Dim startValues(20) As Object
        For o = 1 To _resourceCount
            ' Row o, column 3 of the system grid gives resource o's value; row _resourceCount + 1
            ' gives the horizon.
            ActivityStarts(o) = CInt(RoundValue(ReadFloat(ConvertToString2(GetGridCell(GetSystemGrid(Me), o, 3)))))
            startValues(o) = ActivityStarts(o)
        Next
        ScheduleHorizon = CInt(RoundValue(ReadFloat(ConvertToString2(GetGridCell(GetSystemGrid(Me), _resourceCount + 1, 3)))))

        ' Each pass gathers ready activities and handles those at the lowest earliest start; an
        ' activity that can't start there stays unscheduled and is tried again in a later pass.
        While GetIntListCount(scheduled) < _activityCount
            candidates = New List(Of Integer)
            For p = 0 To GetIntListCount(unscheduled) - 1
                allDone = True
                k = unscheduled(p)
                For q As Integer = 1 To Geometry.UiDefaults.Durations(k)
                    act = GetIntMatrixValue(Geometry.UiDefaults.PredecessorTable, k, q)
                    ' Find returns 0 when no match exists, which works only because activity
                    ' numbers start at 1.
                    If scheduled.Find(Function(m) m = act) = 0 Then
                        allDone = False
                    End If
                Next
                If allDone Then
                    candidates.Add(k)
                End If
            Next

            z = GetResourceByIndex(262546)
            For p = 0 To GetIntListCount(candidates) - 1
                z = ConcatThreeStrings(z, candidates(p).ToString(), GetResourceByIndex(2248))
            Next
            z = ConcatStrings(z, GetResourceByIndex(59340))
            AddGridItem(GetList2Grid(Me), z)

            ' If there are no candidates, w stays at 9999 and eligible ends up empty.
            w = 9999
            For p = 0 To GetIntListCount(candidates) - 1
                k = candidates(p)
                w = MinInt(w, u(k))
            Next

            eligible = New List(Of Integer)
            For p = 0 To GetIntListCount(candidates) - 1
                k = candidates(p)
                If u(k) = w Then
                    eligible.Add(k)
                End If
            Next

            z = GetResourceByIndex(262562)
            For k = 0 To GetIntListCount(eligible) - 1
                z = ConcatThreeStrings(z, eligible(k).ToString(), GetResourceByIndex(2248))
            Next
            z = ConcatStrings(z, GetResourceByIndex(59340))
            AddGridItem(GetList2Grid(Me), z)

            While GetIntListCount(eligible) > 0
                minAmount = 9999
                minIndex = 0
                For p = 0 To GetIntListCount(eligible) - 1
                    k = eligible(p)
                    ' Strict less-than keeps the first listed activity on ties of Amounts.
                    If Amounts(k) < minAmount Then
                        minAmount = Amounts(k)
                        minIndex = p
                        x = k
                    End If
                Next
                RemoveIntAt(eligible, minIndex)
                z = ConcatStrings(GetResourceByIndex(262578), x.ToString())
                AddGridItem(GetList2Grid(Me), z)

                ' Searches upward from u(x) for the first start y whose span y to y + Factors(x)
                ' IsFeasible accepts; v stays -1 until one is found.
                y = u(x) - 1
                v = -1
                z = GetResourceByIndex(155748)
                AddGridItem(GetList2Grid(Me), z)
                While v < 0
                    y += 1
                    If IsFeasible(x, y, CInt(RoundValue(y + Geometry.UiDefaults.Factors(x)))) Then
                        v = y
                        Exit While
                    End If
                    If _abortScheduling Then
                        Exit Sub
                    End If
                End While

                sl = ""
                sl = ConcatFourStrings(GetResourceByIndex(262626), v.ToString(), GetResourceByIndex(262638), w.ToString())
                AddGridItem(GetList2Grid(Me), sl)

                ' Since v starts at u(x) and w is the round's minimum, this holds only when x fits
                ' exactly at w and no earlier placement this round raised u(x). Example: w = 3 but
                ' x first fits at 5, so x is deferred.
                If v <= w Then
                    s(x) = v
                    scheduled.Add(x)
                    unscheduled.Remove(x)
                    ' Loading periods v + 1 through v + Factors(x) charges x's demand per
                    ' resource, from its _precedenceMatrix row, to each period it occupies.
                    For y = v + 1 To CInt(RoundValue(v + Geometry.UiDefaults.Factors(x)))
                        For o = 1 To _resourceCount
                            SetIntMatrixValue(Usage, o, y, GetIntMatrixValue(Usage, o, y) + GetIntMatrixValue(_precedenceMatrix, x, o))
                        Next
                    Next
                    sl = ""
                    For p = 0 To GetIntListCount(unscheduled) - 1
                        k = unscheduled(p)
                        ' Only activities with a positive Slots entry or positive lag from x are
                        ' pushed; start 4 with lag 5 raises u(k) to at least 9.
                        If GetFloatMatrixValue(Geometry.UiDefaults.Slots, x, k) > 0.0F OrElse GetIntMatrixValue(lags, x, k) > 0 Then
                            u(k) = MaxInt(u(k), s(x) + GetIntMatrixValue(lags, x, k))
                            sl = ConcatFourStrings(GetResourceByIndex(262682), k.ToString(), GetResourceByIndex(5690), u(k).ToString())
                            AddGridItem(GetList2Grid(Me), sl)
                        End If
                    Next
                Else
                    sl = ""
                    ' On deferral every unscheduled activity, x included, gets an earliest start
                    ' of at least v plus its lag from x, so the next pass starts searches from
                    ' there.
                    For p = 0 To GetIntListCount(unscheduled) - 1
                        k = unscheduled(p)
                        u(k) = MaxInt(u(k), v + GetIntMatrixValue(lags, x, k))
                        sl = ConcatFourStrings(GetResourceByIndex(262654), k.ToString(), GetResourceByIndex(5690), u(k).ToString())
                        AddGridItem(GetList2Grid(Me), sl)
                    Next
                End If
            End While
        End While

        ' Header and rows use 10-character left-padded columns for name, start and finish.
        colName = SpaceString(10)
        colStart = SpaceString(10)
        colFinish = SpaceString(10)
        colName = LeftPadString(GetResourceByIndex(262444), 10)
        colStart = LeftPadString(GetResourceByIndex(109322), 10)
        colFinish = LeftPadString(GetResourceByIndex(27348), 10)
        AddGridItem(GetList2Grid(Me), ConcatThreeStrings(colName, colStart, colFinish))

        For act = 1 To _activityCount
            ' The finish is the chosen start plus Factors, and the start is recovered from it, so
            ' _startTimes(act) ends equal to s(act).
            _finishTimes(act) = s(act) + Geometry.UiDefaults.Factors(act)
            _startTimes(act) = _finishTimes(act) - Geometry.UiDefaults.Factors(act)
            colName = LeftPadString(Geometry.UiDefaults.LabelTexts(act), 10)
            colStart = LeftPadString(FormatValue(_startTimes(act), ""), 10)
            colFinish = LeftPadString(FormatValue(_finishTimes(act), ""), 10)
            AddGridItem(GetList2Grid(Me), ConcatThreeStrings(colName, colStart, colFinish))
            SetGridCell(GetResultGrid(Me), act, 1, FormatValue(_startTimes(act), ""))
            SetGridCell(GetResultGrid(Me), act, 2, FormatValue(_finishTimes(act), ""))
        Next

        ' The chart is rebuilt from the new times only after the result grid holds every activity.
        ResetGantt(GetFirstGantt(Me))
        RefreshGantt(GetFirstGantt(Me))
        gantt()
        EndGridUpdate(GetList2Grid(Me))
    End Sub
End Class
End Namespace
