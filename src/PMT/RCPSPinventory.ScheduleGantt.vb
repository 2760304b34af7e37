' Rebuilds the schedule Gantt chart for the current step. It clears the first Gantt control, sets
' its axis, load, font and colour defaults, and then draws one row and one bar per activity from
' _startTimes and _finishTimes. While placing the bars it records a +requirement event at each
' start and a −requirement event at each finish for column _currentStep of _precedenceMatrix into
' _resourceUsage. It then sorts those events by time into a cumulative load profile. The peak of
' that profile becomes _objectiveValue and its step outline is kept in _points, both as form
' state; when _ganttEnabled is set, the profile and a flat capacity line are also drawn in an
' extra load row.
Namespace PMT
    Partial Public Class RCPSPinventory
        Inherits Form

        ''' <summary>
        ''' Expects 1-based arrays holding at least _activityCount entries. _resourceUsage needs two
        ''' columns after column 0 for every activity with a positive value in column _currentStep,
        ''' because events are written from column 1 upward.
        ''' </summary>
        Public Sub gantt()
            Dim activityIndex As Integer
            Dim usageIndex As Integer
            Dim timeScale As Single
            Dim operationType As GanttProperties.OperationType
            Dim loadResource As Resource
            Dim usageTimes() As Single
            Dim usageOrder() As Integer
            Dim n As Integer
            Dim profile(,) As Double
            Dim point As Tuple(Of Single, Single)
            Dim chart As POMGantt
            Dim startTime As Single
            Dim finishTime As Single
            Dim operationText As String
            Dim successorIndex As Integer
            Dim ganttOperation As Operation
            Dim capacity(,) As Double
            Dim loadBrush As SolidBrush

            ' Clears rows and bars left by an earlier call, since every row and operation below is
            ' added again on each call.
            ResetGantt(GetFirstGantt(Me))
            RefreshGantt(GetFirstGantt(Me))
            timeScale = 1
            chart = CType(GetFirstGantt(Me), POMGantt)

            ' Time axis
            SetTickLabelShift(GetMajorTickStep(GetGanttChart(chart.Defaults)), 999999)
            SetTickLabelShift(GetMinorTickStep(GetGanttChart(chart.Defaults)), 0)
            SetOperationShadowWidth(GetGanttOperation(chart.Defaults), 0)
            SetChartUnits(GetGanttChart(chart.Defaults), GanttProperties.DateUnits.Hours)
            SetTickDateFormat(GetMajorTickStep(GetGanttChart(chart.Defaults)), GetResourceByIndex(21776))
            SetTickDateFormat(GetMinorTickStep(GetGanttChart(chart.Defaults)), GetResourceByIndex(21776))
            SetTickLabelSpacing(GetGanttChart(chart.Defaults), 5)
            SetChartCaptionX(GetGanttChart(chart.Defaults), Localization.SharedState.TimeAxisCaption)
            SetChartAreaBrush(GetGanttChart(chart.Defaults), Brushes.White)
            SetCaptionY(GetGanttChart(chart.Defaults), Localization.SharedState.LoadAxisCaption & GetResourceByIndex(264076))
            SetArrowWidth(GetGanttChart(chart.Defaults), 10)
            SetTickLengthX(GetGanttChart(chart.Defaults), 4)
            SetOddPeriodBrush(GetGanttChart(chart.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
            SetEvenPeriodBrush(GetGanttChart(chart.Defaults), CType(Brushes.White, SolidBrush))

            ' Resource loads
            SetCapacityPen(GetGanttResource(chart.Defaults), Pens.YellowGreen)
            SetCapacityBrush(GetGanttResource(chart.Defaults), Brushes.YellowGreen)
            SetLoadPen(GetGanttResource(chart.Defaults), Pens.Red)
            SetLoadFormat(GetGanttResource(chart.Defaults), GetResourceByIndex(2254))
            SetLoadBrush(GetGanttResource(chart.Defaults), Brushes.Yellow)
            SetInvalidLoadPen(GetGanttResource(chart.Defaults), Pens.Red)
            SetInvalidLoadBrush(GetGanttResource(chart.Defaults), Brushes.Red)
            SetAllowDragging(GetGanttOperation(chart.Defaults), POMGantt.DragTypes.NotAllowed)

            ' Fonts
            SetCaptionFontX(GetGanttChart(chart.Defaults), New Font(chart.Font.Name, 10, chart.Font.Style, chart.Font.Unit))
            SetCaptionFontY(GetGanttChart(chart.Defaults), New Font(chart.Font.Name, 10, chart.Font.Style, chart.Font.Unit))
            SetLabelFont(GetMajorTickStep(GetGanttChart(chart.Defaults)), New Font(chart.Font.Name, 9, chart.Font.Style, chart.Font.Unit))
            SetLabelFont(GetMinorTickStep(GetGanttChart(chart.Defaults)), New Font(chart.Font.Name, 9, chart.Font.Style, chart.Font.Unit))
            SetLabelFontY(GetGanttChart(chart.Defaults), New Font(chart.Font.Name, 9, chart.Font.Style, chart.Font.Unit))

            ' The bar caption font shrinks as the activity count grows: 4 activities get size 12,
            ' 7 get 11, and 10 or more get 9.
            Select Case _activityCount
                Case Is < 5
                    SetCaptionFont(GetGanttOperation(chart.Defaults), New Font(chart.Font.Name, 12, chart.Font.Style, chart.Font.Unit))
                Case Is < 10
                    SetCaptionFont(GetGanttOperation(chart.Defaults), New Font(chart.Font.Name, 11, chart.Font.Style, chart.Font.Unit))
                Case Else
                    SetCaptionFont(GetGanttOperation(chart.Defaults), New Font(chart.Font.Name, 9, chart.Font.Style, chart.Font.Unit))
            End Select

            ' Colors
            If Geometry.UiDefaults.UseColors Then
                CType(GetFillColors(GetGanttOperation(chart.Defaults)), Color())(0) = Color.Blue
                CType(GetFillColors(GetGanttOperation(chart.Defaults)), Color())(1) = Color.Blue
            Else
                ' Greyscale mode reapplies the period and area brushes and thins the minor grid
                ' pen to 0.1.
                CType(GetFillColors(GetGanttOperation(chart.Defaults)), Color())(0) = Color.White
                CType(GetFillColors(GetGanttOperation(chart.Defaults)), Color())(1) = Color.White
                SetEvenPeriodBrush(GetGanttChart(chart.Defaults), CType(Brushes.White, SolidBrush))
                SetOddPeriodBrush(GetGanttChart(chart.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
                SetChartAreaBrush(GetGanttChart(chart.Defaults), Brushes.White)
                SetPenWidth(GetGridPen(GetMinorTickStep(GetGanttChart(chart.Defaults))), 0.1F)
                SetPenColor(GetGridPen(GetMinorTickStep(GetGanttChart(chart.Defaults))), Nothing)
            End If

            ' With the start date at 0, the bar times passed below act as plain offsets on the
            ' hour-unit axis set above.
            SetGanttStartDate(chart, 0)

            ' Tick spacing scales with the finish time of the last activity. For example, 75 gives
            ' major 10 and minor 5, and exactly 100 falls through to the "< 200" case, giving 20
            ' and 5.
            Select Case _finishTimes(_activityCount)
                Case Is <= 5
                    SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 1)
                    SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 1)
                Case Is <= 10
                    SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 1)
                    SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 1)
                Case Is <= 20
                    SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 1)
                    SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 1)
                Case Is <= 50
                    SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 5)
                    SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 1)
                Case Is < 100
                    SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 10)
                    SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 5)
                Case Is < 200
                    SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 20)
                    SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 5)
                Case Is < 2000
                    SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 100)
                    SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 10)
                Case Else
                    SetTickTime(GetMajorTickStep(GetGanttChart(chart.Defaults)), 200)
                    SetTickTime(GetMinorTickStep(GetGanttChart(chart.Defaults)), 50)
            End Select

            ' One line per activity
            For activityIndex = 1 To _activityCount
                ' Each row's key is the activity index as a string, which CreateOperation3 later
                ' uses to place that activity's bar. The caption comes from LabelTexts at the same
                ' index.
                CreateResource3(chart, CStr(activityIndex), CType(Geometry.UiDefaults.LabelTexts, Object())(activityIndex))
            Next

            ' Resource usage line
            If _ganttEnabled Then
                ' Key _activityCount + 1 keeps the load row clear of the activity keys 1 to
                ' _activityCount. Its caption appends the current step number.
                loadResource = CType(CreateResource3(chart, CStr(_activityCount + 1), GetResourceByIndex(181982) & _currentStep.ToString()), Resource)
                SetResourceStyle(loadResource, New GanttProperties.ResourceProperties())
                CType(GetResourceStyle(loadResource), GanttProperties.ResourceProperties).Height.Mode = GanttProperties.HeightModes.Relative
                ' The relative height grows with the activity count. CInt rounds half to even, so
                ' 10 activities give 3, 5 give 2 and 15 give 4.
                CType(GetResourceStyle(loadResource), GanttProperties.ResourceProperties).Height.Value = CInt(_activityCount * 0.3)
                SetLoadFormat(GetResourceStyle(loadResource), GetResourceByIndex(21776))
            End If

            ' One operation type is shared by every bar; the per-bar style set further down
            ' overrides its fill colour.
            operationType = CType(CreateType2(chart), GanttProperties.OperationType)
            If Geometry.UiDefaults.UseColors Then
                CType(GetFillColors(operationType), Color())(0) = Color.Aqua
                CType(GetFillColors(operationType), Color())(1) = Color.Aqua
            Else
                CType(GetFillColors(operationType), Color())(0) = Color.LightGray
                CType(GetFillColors(operationType), Color())(1) = Color.LightGray
            End If
            SetOperationHeight(operationType, 1)
            SetOperationShadowWidth(operationType, 0)

            ' Activities
            usageIndex = 0
            For activityIndex = 1 To _activityCount
                ' Stored times are shifted down by one before plotting; the _points built later
                ' add the one back.
                startTime = _startTimes(activityIndex) - 1
                finishTime = _finishTimes(activityIndex) - 1
                operationText = CType(Geometry.UiDefaults.LabelTexts, Object())(activityIndex) & GetResourceByIndex(264086)
                ' Appends every column of this activity's _precedenceMatrix row that has a
                ' positive value, as the column index followed by its value.
                For successorIndex = 1 To _resourceCount
                    If _precedenceMatrix(activityIndex, successorIndex) > 0 Then
                        ' If the text already ends with that marker, the index is appended
                        ' directly; otherwise a separator goes in front of it first.
                        If operationText.EndsWith(GetResourceByIndex(2656)) Then
                            operationText = operationText & successorIndex.ToString()
                        Else
                            operationText = operationText & GetResourceByIndex(5734) & successorIndex.ToString()
                        End If
                        operationText = operationText & GetResourceByIndex(7656) & _precedenceMatrix(activityIndex, successorIndex).ToString()
                    End If
                Next

                ' The row key, operation id and label are all the activity index, so each bar
                ' lands on the row created for the same activity.
                ganttOperation = CType(CreateOperation3(chart, CStr(activityIndex), CStr(activityIndex), CStr(activityIndex), operationText, startTime * timeScale, finishTime * timeScale, GetOperationTypeId(operationType)), Operation)
                SetOperationStyle(ganttOperation, New GanttProperties.OperationProperties())
                If Geometry.UiDefaults.UseColors Then
                    ' In colour mode, only activities that use the current column are filled with
                    ' that column's palette colour; the others stay white.
                    If _precedenceMatrix(activityIndex, _currentStep) > 0 Then
                        CType(GetFillColors(GetOperationStyle(ganttOperation)), Color())(0) = CType(Helpers.FlexGridHelpers.Palette, Color())(_currentStep)
                        CType(GetFillColors(GetOperationStyle(ganttOperation)), Color())(1) = CType(Helpers.FlexGridHelpers.Palette, Color())(_currentStep)
                    Else
                        CType(GetFillColors(GetOperationStyle(ganttOperation)), Color())(0) = Color.White
                        CType(GetFillColors(GetOperationStyle(ganttOperation)), Color())(1) = Color.White
                    End If
                Else
                    CType(GetFillColors(GetOperationStyle(ganttOperation)), Color())(0) = Color.White
                    CType(GetFillColors(GetOperationStyle(ganttOperation)), Color())(1) = Color.White
                End If
                SetOperationShadowWidth(GetOperationStyle(ganttOperation), 0)
                ganttOperation = Nothing

                ' Each user of the current column contributes a pair of events: at start,
                ' +requirement; at finish, −requirement. Activity times 3 to 7 with requirement 4
                ' give (2, +4) and (6, −4).
                If _precedenceMatrix(activityIndex, _currentStep) > 0 Then
                    usageIndex += 1
                    _resourceUsage(0, usageIndex) = startTime * timeScale
                    _resourceUsage(1, usageIndex) = _precedenceMatrix(activityIndex, _currentStep)
                    usageIndex += 1
                    _resourceUsage(0, usageIndex) = finishTime * timeScale
                    _resourceUsage(1, usageIndex) = -_precedenceMatrix(activityIndex, _currentStep)
                End If
            Next

            SetControlVisible(GetFirstGantt(Me), True)
            ' The local reference is dropped, so the code below fetches the control again with
            ' GetFirstGantt(Me).
            chart = Nothing

            ' Cumulative usage profile
            ReDim usageTimes(usageIndex)
            ReDim usageOrder(usageIndex)
            ' Index 0 is left unused so that the event arrays stay 1-based like _resourceUsage.
            For n = 1 To usageIndex
                usageTimes(n) = _resourceUsage(0, n)
                usageOrder(n) = n
            Next
            ' The loop below reads usageOrder(n) as the _resourceUsage column of the event whose
            ' time is now usageTimes(n).
            SortKeyedPairs(usageIndex, usageTimes, usageOrder)

            ' ReDim zero-fills the array, so column 0 acts as a baseline of time 0 and load 0 for
            ' the running sum.
            ReDim profile(1, usageIndex)
            _objectiveValue = 0
            _points = New List(Of Tuple(Of Single, Single))
            For n = 1 To usageIndex
                profile(0, n) = usageTimes(n)
                ' Running total of the events. For A (2 to 6, load 4) and B (4 to 8, load 3), the
                ' levels are 4 at time 2, 7 at 4, 3 at 6 and 0 at 8, so the peak is 7.
                profile(1, n) = profile(1, n - 1) + _resourceUsage(1, usageOrder(n))
                If profile(1, n) > _objectiveValue Then
                    _objectiveValue = CSng(profile(1, n))
                End If
                ' Events sharing a time add no points, so their loads merge into one step. Each
                ' time change adds the previous level at both the previous and the current time,
                ' plus one. With the example above, the points are (1,0), (3,0), (3,4), (5,4),
                ' (5,7), (7,7), (7,3) and (9,3); the final level of 0 is never added.
                If profile(0, n) <> profile(0, n - 1) Then
                    point = New Tuple(Of Single, Single)(CSng(profile(0, n - 1) + 1), CSng(profile(1, n - 1)))
                    _points.Add(point)
                    point = New Tuple(Of Single, Single)(CSng(profile(0, n) + 1), CSng(profile(1, n - 1)))
                    _points.Add(point)
                End If
            Next

            ' The load-axis tick steps follow the peak: a peak of 3 gives 1 and 1, a peak of 7
            ' gives 2 and 1, and a peak of 20 or more gives 10 and 10.
            Select Case _objectiveValue
                Case Is < 4
                    SetTickCapacity(GetMajorTickStep(GetGanttChart(CType(GetFirstGantt(Me), POMGantt).Defaults)), 1)
                    SetTickCapacity(GetMinorTickStep(GetGanttChart(CType(GetFirstGantt(Me), POMGantt).Defaults)), 1)
                Case Is < 10
                    SetTickCapacity(GetMajorTickStep(GetGanttChart(CType(GetFirstGantt(Me), POMGantt).Defaults)), 2)
                    SetTickCapacity(GetMinorTickStep(GetGanttChart(CType(GetFirstGantt(Me), POMGantt).Defaults)), 1)
                Case Is < 20
                    SetTickCapacity(GetMajorTickStep(GetGanttChart(CType(GetFirstGantt(Me), POMGantt).Defaults)), 2)
                    SetTickCapacity(GetMinorTickStep(GetGanttChart(CType(GetFirstGantt(Me), POMGantt).Defaults)), 1)
                Case Else
                    SetTickCapacity(GetMajorTickStep(GetGanttChart(CType(GetFirstGantt(Me), POMGantt).Defaults)), 10)
                    SetTickCapacity(GetMinorTickStep(GetGanttChart(CType(GetFirstGantt(Me), POMGantt).Defaults)), 10)
            End Select

            ' This is the same flag that guarded the creation of loadResource, so the variable is
            ' always set when it is read here.
            If _ganttEnabled Then
                SetResourceViewType(loadResource, Resource.ViewTypes.Loads)
                SetResourceCustomLoadData(loadResource, True)
                SetResourceLoadData(loadResource, profile)
                ' The capacity line uses the same layout as the profile: row 0 holds times and row
                ' 1 holds levels. It runs flat at ActivityStarts(_currentStep) from time −1 to the
                ' shifted finish of the last activity.
                capacity = New Double(,) {{-1, _finishTimes(_activityCount) - 1}, {ActivityStarts(_currentStep), ActivityStarts(_currentStep)}}
                SetResourceCapacityData(loadResource, capacity)

                If Geometry.UiDefaults.UseColors Then
                    SetCapacityBrush(GetResourceStyle(loadResource), Brushes.White)
                    ' These are set before the Try so that the capacity style is still in place if
                    ' a later call in the block throws and the exception is discarded.
                    SetCapacityPen(GetResourceStyle(loadResource), Pens.Gray)
                    Try
                        SetCapacityBrush(GetResourceStyle(loadResource), Brushes.White)
                        SetCapacityPen(GetResourceStyle(loadResource), Pens.Gray)
                        loadBrush = New SolidBrush(CType(Helpers.FlexGridHelpers.Palette, Color())(_currentStep))
                        SetLoadBrush(GetResourceStyle(loadResource), loadBrush)
                        SetLoadPen(GetResourceStyle(loadResource), Pens.Yellow)
                        SetInvalidLoadBrush(GetResourceStyle(loadResource), Brushes.Red)
                        SetInvalidLoadPen(GetResourceStyle(loadResource), Pens.Red)
                    Catch ex As Exception
                    End Try
                Else
                    ' Greyscale mode draws load and over-capacity load in the same grey, and the
                    ' capacity in white.
                    SetCapacityBrush(GetResourceStyle(loadResource), Brushes.White)
                    SetLoadBrush(GetResourceStyle(loadResource), Brushes.Gray)
                    SetInvalidLoadBrush(GetResourceStyle(loadResource), Brushes.Gray)
                    SetCapacityPen(GetResourceStyle(loadResource), Pens.White)
                    SetLoadPen(GetResourceStyle(loadResource), Pens.Gray)
                    SetInvalidLoadPen(GetResourceStyle(loadResource), Pens.Gray)
                End If
            End If

            ' The span uses the unshifted finish time of the last activity, so one unit remains
            ' after the last bar, which was shifted down by one.
            SetGanttTimeSpan(GetFirstGantt(Me), _finishTimes(_activityCount))
            SetHScrollBarMode(GetGanttChart(CType(GetFirstGantt(Me), POMGantt).Defaults), GanttProperties.ScrollBarMode.VisibleNever)
            ' A final refresh applies the axis, tick and load settings made after the bars were
            ' added.
            RefreshGantt(GetFirstGantt(Me))
        End Sub

    End Class
End Namespace
