' Draws a load profile for each resource on the form's second Gantt control. The chart is cleared,
' its shared defaults are set, and the time-axis ticks are sized from the finish time of the last
' activity. Each resource then gets a row: every activity with a positive entry in
' _precedenceMatrix adds a rise at its start and a fall at its finish. These steps are ordered by
' time and summed into a cumulative load curve, and a flat capacity line is drawn at
' ActivityStarts(res). _resourceUsage and _objectiveValue are shared scratch fields that each pass
' overwrites.
Imports System.Data.OleDb
Imports C1.C1Excel
Imports C1.Win.FlexChart
Imports System.Math
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid
Imports PMT.GlobalVariables
Imports C1.Win.C1FlexGrid.Util
Imports C1.Win.C1FlexGrid.Classic

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits Form


    Sub MaschinenGantt()

        ' Internal variables
        Dim activity As Integer, points As Integer
        Dim Scale As Single
        Dim gres As Resource
        Dim chart As POMGantt
        Dim activityCount As Integer
        Dim makespan As Single
        Dim res As Integer
        Dim pr() As Single
        Dim u() As Integer
        Dim v As Integer
        Dim w(,) As Double, capacity(,) As Double
        Dim startTime As Single, finishTime As Single
        Dim peak As Single
        Dim loadBrush As SolidBrush

        ' The control is reset and refreshed before any defaults change, so rows from an earlier
        ' call are gone before the new ones are added.
        ResetGantt(GetSecondGantt(Me))
        RefreshGantt(GetSecondGantt(Me))

        Scale = 1
        chart = CType(GetSecondGantt(Me), POMGantt)

        ' customize time axis
        SetTickLabelShift(GetMajorTickStep(GetGanttChart(chart.Defaults)), 999999)
        SetTickLabelShift(GetMinorTickStep(GetGanttChart(chart.Defaults)), 0)
        SetOperationShadowWidth(GetGanttOperation(chart.Defaults), 0)
        SetChartUnits(GetGanttChart(chart.Defaults), GanttProperties.DateUnits.Hours)
        SetTickDateFormat(GetMajorTickStep(GetGanttChart(chart.Defaults)), GetResourceByIndex(21776))
        SetTickDateFormat(GetMinorTickStep(GetGanttChart(chart.Defaults)), GetResourceByIndex(21776))
        SetTickLabelSpacing(GetGanttChart(chart.Defaults), 5)
        SetChartCaptionX(GetGanttChart(chart.Defaults), Global.Localization.SharedState.CaptionX)
        SetChartAreaBrush(GetGanttChart(chart.Defaults), GetWhiteBrush())
        SetCaptionY(GetGanttChart(chart.Defaults), Global.Localization.SharedState.CaptionY)
        SetArrowWidth(GetGanttChart(chart.Defaults), 10)
        SetTickLengthX(GetGanttChart(chart.Defaults), 4)
        SetOddPeriodBrush(GetGanttChart(chart.Defaults), CType(Global.Helpers.FlexGridHelpers.Context, SolidBrush))
        SetEvenPeriodBrush(GetGanttChart(chart.Defaults), CType(GetWhiteBrush(), SolidBrush))

        ' default resource load appearance
        SetCapacityPen(GetGanttResource(chart.Defaults), GetYellowGreenPen())
        SetCapacityBrush(GetGanttResource(chart.Defaults), GetYellowGreenBrush())
        SetLoadPen(GetGanttResource(chart.Defaults), GetRedPen())
        SetLoadFormat(GetGanttResource(chart.Defaults), GetResourceByIndex(2254))
        SetLoadBrush(GetGanttResource(chart.Defaults), GetYellowBrush())
        SetInvalidLoadPen(GetGanttResource(chart.Defaults), GetRedPen())
        SetInvalidLoadBrush(GetGanttResource(chart.Defaults), GetRedBrush())
        SetAllowDragging(GetGanttOperation(chart.Defaults), POMGantt.DragTypes.NotAllowed)

        ' fonts
        SetCaptionFontX(GetGanttChart(chart.Defaults), New Font(CStr(GetFontName(GetControlFont(chart))), 10, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
        SetCaptionFontY(GetGanttChart(chart.Defaults), New Font(CStr(GetFontName(GetControlFont(chart))), 10, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
        SetLabelFont(GetMajorTickStep(GetGanttChart(chart.Defaults)), New Font(CStr(GetFontName(GetControlFont(chart))), 9, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
        SetLabelFont(GetMinorTickStep(GetGanttChart(chart.Defaults)), New Font(CStr(GetFontName(GetControlFont(chart))), 9, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
        SetLabelFontY(GetGanttChart(chart.Defaults), New Font(CStr(GetFontName(GetControlFont(chart))), 9, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))

        ' Activity captions get smaller as the number of activities grows: fewer than 5 gives 12
        ' points, fewer than 10 gives 11, and anything else gives 9.
        activityCount = _activityCount
        If activityCount < 5 Then
            SetCaptionFont(GetGanttOperation(chart.Defaults), New Font(CStr(GetFontName(GetControlFont(chart))), 12, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
        ElseIf activityCount < 10 Then
            SetCaptionFont(GetGanttOperation(chart.Defaults), New Font(CStr(GetFontName(GetControlFont(chart))), 11, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
        Else
            SetCaptionFont(GetGanttOperation(chart.Defaults), New Font(CStr(GetFontName(GetControlFont(chart))), 9, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart))))
        End If

        ' colors
        If Global.Geometry.UiDefaults.UseColors Then
            CType(GetFillColors(GetGanttOperation(chart.Defaults)), Color())(0) = GetBlueColor()
            CType(GetFillColors(GetGanttOperation(chart.Defaults)), Color())(1) = GetBlueColor()
        Else
            CType(GetFillColors(GetGanttOperation(chart.Defaults)), Color())(0) = GetWhiteColor()
            CType(GetFillColors(GetGanttOperation(chart.Defaults)), Color())(1) = GetWhiteColor()
            SetEvenPeriodBrush(GetGanttChart(chart.Defaults), CType(GetWhiteBrush(), SolidBrush))
            SetOddPeriodBrush(GetGanttChart(chart.Defaults), CType(Global.Helpers.FlexGridHelpers.Context, SolidBrush))
            SetChartAreaBrush(GetGanttChart(chart.Defaults), GetWhiteBrush())
            SetPenWidth(GetGridPen(GetMinorTickStep(GetGanttChart(chart.Defaults))), 0.1F)
            SetPenColor(GetGridPen(GetMinorTickStep(GetGanttChart(chart.Defaults))), Nothing)
        End If

        ' The chart starts at zero, which lines up with the start and finish times that the loop
        ' below shifts down by one.
        SetGanttStartDate(chart, 0)

        ' time ticks depending on the project length
        makespan = _finishTimes(_activityCount)
        If makespan <= 5 Then
            SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 1)
            SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 1)
        ElseIf makespan <= 10 Then
            SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 1)
            SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 1)
        ElseIf makespan <= 20 Then
            SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 1)
            SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 1)
        ElseIf makespan <= 50 Then
            SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 5)
            SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 1)
        ElseIf makespan < 100 Then
            SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 10)
            SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 5)
        ElseIf makespan < 200 Then
            SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 20)
            SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 5)
        ElseIf makespan < 2000 Then
            SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 100)
            SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 10)
        Else
            SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 200)
            SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 50)
        End If

        ' populate resources
        For res = 1 To _resourceCount

            ' Each resource row is keyed by its number as text, and its caption is a looked-up
            ' string followed by that number.
            gres = CType(CreateResource3(chart, IntToString(res), ConcatStrings(GetResourceByIndex(181982), res.ToString())), Resource)

            SetResourceStyle(gres, New GanttProperties.ResourceProperties())
            ' Height mode is Relative, so the rows share the chart height rather than taking fixed
            ' sizes.
            CType(GetResourceStyle(gres), GanttProperties.ResourceProperties).Height.Mode = GanttProperties.HeightModes.Relative

            ' load steps of the activities using this resource
            points = 0
            ' Each using activity adds two points to _resourceUsage: row 0 holds the time and row
            ' 1 holds +demand at the start or -demand at the finish. Points begin at index 1, and
            ' the array must hold two points per activity. Only the first `points` entries belong
            ' to the current resource.
            For activity = 1 To _activityCount
                startTime = _startTimes(activity) - 1
                finishTime = _finishTimes(activity) - 1
                If _precedenceMatrix(activity, res) > 0 Then
                    points = points + 1
                    _resourceUsage(0, points) = startTime * Scale
                    _resourceUsage(1, points) = _precedenceMatrix(activity, res)
                    points = points + 1
                    _resourceUsage(0, points) = finishTime * Scale
                    _resourceUsage(1, points) = -_precedenceMatrix(activity, res)
                End If
            Next

            ' This runs on every resource pass, before the load data is assigned.
            SetControlVisible(GetSecondGantt(Me), True)

            ' pr gets the point times and u gets their original indices, both starting at 1. If no
            ' activity uses the resource, points stays 0 and both loops below do nothing.
            ReDim pr(points)
            ReDim u(points)

            For v = 1 To points
                pr(v) = _resourceUsage(0, v)
                u(v) = v
            Next

            ' The loop below reads pr and u together, so after this call u(v) must still name the
            ' point whose time is pr(v), and the running sum only forms a profile if pr ascends.
            SortKeyedPairs(points, pr, u)

            ' cumulative load
            ReDim w(1, points)
            ' _objectiveValue is reset for each resource, so once the loop ends it holds the peak
            ' of the last resource only.
            _objectiveValue = 0
            For v = 1 To points
                w(0, v) = pr(v)
                w(1, v) = w(1, v - 1) + _resourceUsage(1, u(v))
                If w(1, v) > _objectiveValue Then
                    _objectiveValue = CSng(w(1, v))
                End If
            Next

            ' load ticks depending on the peak load
            peak = _objectiveValue
            ' The peak picks the load-axis steps. A peak of 5 falls in the "< 10" branch and gives
            ' major 2 and minor 1. These are chart defaults, so each resource overwrites them, and
            ' the last resource's values are the ones left.
            If peak < 4 Then
                SetTickCapacity(GetMajorTickStep(GetGanttChart(CType(GetSecondGantt(Me), POMGantt).Defaults)), 1)
                SetTickCapacity(GetMinorTickStep(GetGanttChart(CType(GetSecondGantt(Me), POMGantt).Defaults)), 1)
            ElseIf peak < 10 Then
                SetTickCapacity(GetMajorTickStep(GetGanttChart(CType(GetSecondGantt(Me), POMGantt).Defaults)), 2)
                SetTickCapacity(GetMinorTickStep(GetGanttChart(CType(GetSecondGantt(Me), POMGantt).Defaults)), 1)
            ElseIf peak < 20 Then
                SetTickCapacity(GetMajorTickStep(GetGanttChart(CType(GetSecondGantt(Me), POMGantt).Defaults)), 2)
                SetTickCapacity(GetMinorTickStep(GetGanttChart(CType(GetSecondGantt(Me), POMGantt).Defaults)), 1)
            Else
                SetTickCapacity(GetMajorTickStep(GetGanttChart(CType(GetSecondGantt(Me), POMGantt).Defaults)), 10)
                SetTickCapacity(GetMinorTickStep(GetGanttChart(CType(GetSecondGantt(Me), POMGantt).Defaults)), 10)
            End If

            SetResourceViewType(gres, Resource.ViewTypes.Loads)
            ' With custom load data on, the row draws the w curve directly instead of building a
            ' load from operations.
            SetResourceCustomLoadData(gres, True)
            SetResourceLoadData(gres, w)

            ' capacity line
            capacity = New Double(,) {{-1, _finishTimes(_activityCount) - 1}, {ActivityStarts(res), ActivityStarts(res)}}
            SetResourceCapacityData(gres, capacity)

            ' In colour mode the load fill comes from the palette at index res. Any exception in
            ' this block is discarded, so calls before the failing one keep their effect and the
            ' rest are not made for that row.
            If Global.Geometry.UiDefaults.UseColors Then
                Try
                    SetCapacityBrush(GetResourceStyle(gres), GetWhiteBrush())
                    SetCapacityPen(GetResourceStyle(gres), GetGrayPen())
                    loadBrush = New SolidBrush(CType(Global.Helpers.FlexGridHelpers.Palette, Color())(res))
                    SetLoadBrush(GetResourceStyle(gres), loadBrush)
                    SetLoadPen(GetResourceStyle(gres), GetYellowPen())
                    SetInvalidLoadBrush(GetResourceStyle(gres), GetRedBrush())
                    SetInvalidLoadPen(GetResourceStyle(gres), GetRedPen())
                Catch ex As Exception

                End Try
            Else
                SetCapacityBrush(GetResourceStyle(gres), GetWhiteBrush())
                SetCapacityPen(GetResourceStyle(gres), GetWhitePen())
                SetLoadBrush(GetResourceStyle(gres), GetGrayBrush())
                SetLoadPen(GetResourceStyle(gres), GetGrayPen())
                SetInvalidLoadBrush(GetResourceStyle(gres), GetGrayBrush())
                SetInvalidLoadPen(GetResourceStyle(gres), GetGrayPen())
            End If

        Next

        ' Only the local reference is dropped. The remaining calls go back to the control through
        ' GetSecondGantt.
        chart = Nothing

        ' The visible span is the unshifted last finish time, one unit beyond the end of the
        ' capacity line, and with the horizontal scrollbar hidden the whole span must fit in view.
        SetGanttTimeSpan(GetSecondGantt(Me), _finishTimes(_activityCount))
        SetHScrollBarMode(GetGanttChart(CType(GetSecondGantt(Me), POMGantt).Defaults), GanttProperties.ScrollBarMode.VisibleNever)
        ' A final refresh redraws the control with every resource row and setting in place.
        RefreshGantt(GetSecondGantt(Me))

    End Sub
End Class
End Namespace
