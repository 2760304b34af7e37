' Builds a Gantt chart of the form's rows, with a load profile underneath for the rows whose level
' equals _currentIndex. gantt resets the chart and sets default styles, scaled to the row count
' and to whether colors are in use. It then creates one resource and one operation per row, each
' bar running from _deviations to _values shifted one unit earlier. While doing so it records the
' start and finish events of matching rows in _distanceMatrix, sorts them and sums them into a
' step-shaped load curve. That curve feeds an extra load resource, a flat capacity line at
' FillRatios(_currentIndex), the capacity tick step and _loadSteps, after which the time span is
' set to the largest row value and the chart is redrawn.
Option Strict Off
Option Explicit On

Namespace PMT
    Partial Public Class GanttForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Reads RowCount, _values, _deviations, Levels, RawValues, FillRatios and _currentIndex,
        ''' all from index 1 to RowCount, and rewrites _distanceMatrix, _ganttScale and _loadSteps.
        ''' Each matching row adds two columns to _distanceMatrix, so it needs two rows and room for
        ''' up to 2*RowCount+1 columns.
        ''' </summary>
        Public Sub gantt()
            Dim rowIndex As Integer
            Dim position As Integer
            Dim pointNo As Integer
            Dim timeScale As Single
            Dim pomGantt As POMGantt
            Dim loadResource As Resource
            Dim opType As GanttProperties.OperationType
            Dim pointCount As Integer
            Dim capacityData(,) As Double
            Dim range As Tuple(Of Single, Single)

            ' Runs before any resource or operation is created, so everything added below goes
            ' onto the freshly reset chart.
            ResetGantt(GetPomGanttChart(Me))
            RefreshGantt(GetPomGanttChart(Me))
            ' order is 1-based, with slot 0 unused, and starts as the identity. Both creation
            ' loops read rows through it, so resource rows and operations follow the same
            ' sequence.
            Dim order(RowCount) As Integer
            For rowIndex = 1 To RowCount
                order(rowIndex) = rowIndex
            Next
            ' A scale of 1 keeps operation times and load points in the same units as _values and
            ' _deviations.
            timeScale = 1

            ' The defaults configured from here on are later replaced per object for the load
            ' resource, the shared operation type and each operation.
            pomGantt = CType(GetPomGanttChart(Me), POMGantt)
            SetLabelShift(GetMajorTickStep(GetChartSettings(pomGantt.Defaults)), 999999)
            SetLabelShift(GetMinorTickStep(GetChartSettings(pomGantt.Defaults)), 0)
            SetOperationShadowWidth(GetOperationSettings(pomGantt.Defaults), 0)
            SetChartUnits(GetChartSettings(pomGantt.Defaults), GanttProperties.DateUnits.Hours)
            SetTickDateFormat(GetMajorTickStep(GetChartSettings(pomGantt.Defaults)), GetResourceObject(21776))
            SetTickDateFormat(GetMinorTickStep(GetChartSettings(pomGantt.Defaults)), GetResourceObject(21776))
            SetTickLabelSpacing(GetChartSettings(pomGantt.Defaults), 5)
            SetCaptionX(GetChartSettings(pomGantt.Defaults), Localization.SharedState.XAxisCaption)
            SetChartAreaBrush(GetChartSettings(pomGantt.Defaults), Brushes.AliceBlue)
            SetCaptionY(GetChartSettings(pomGantt.Defaults), Localization.SharedState.YAxisCaption)
            SetArrowWidth(GetChartSettings(pomGantt.Defaults), 10)
            SetTickLengthX(GetChartSettings(pomGantt.Defaults), 4)
            SetOddPeriodBrush(GetChartSettings(pomGantt.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
            SetEvenPeriodBrush(GetChartSettings(pomGantt.Defaults), CType(Brushes.White, SolidBrush))
            SetCapacityPen(GetResourceSettings(pomGantt.Defaults), Pens.YellowGreen)
            SetCapacityBrush(GetResourceSettings(pomGantt.Defaults), Brushes.YellowGreen)
            SetLoadPen(GetResourceSettings(pomGantt.Defaults), Pens.Red)
            SetLoadFormat(GetResourceSettings(pomGantt.Defaults), GetResourceObject(2254))
            SetLoadBrush(GetResourceSettings(pomGantt.Defaults), Brushes.Yellow)
            SetInvalidLoadPen(GetResourceSettings(pomGantt.Defaults), Pens.Red)
            SetInvalidLoadBrush(GetResourceSettings(pomGantt.Defaults), Brushes.Red)
            SetAllowDragging(GetOperationSettings(pomGantt.Defaults), POMGantt.DragTypes.NotAllowed)
            SetCaptionFontX(GetChartSettings(pomGantt.Defaults), New Font(pomGantt.Font.Name, 10, pomGantt.Font.Style, pomGantt.Font.Unit))
            SetCaptionFontY(GetChartSettings(pomGantt.Defaults), New Font(pomGantt.Font.Name, 10, pomGantt.Font.Style, pomGantt.Font.Unit))
            SetLabelFont(GetMajorTickStep(GetChartSettings(pomGantt.Defaults)), New Font(pomGantt.Font.Name, 9, pomGantt.Font.Style, pomGantt.Font.Unit))
            SetLabelFont(GetMinorTickStep(GetChartSettings(pomGantt.Defaults)), New Font(pomGantt.Font.Name, 9, pomGantt.Font.Style, pomGantt.Font.Unit))
            SetLabelFontY(GetChartSettings(pomGantt.Defaults), New Font(pomGantt.Font.Name, 9, pomGantt.Font.Style, pomGantt.Font.Unit))

            ' The caption font shrinks as the rows grow: 3 rows give 12, 7 give 11, and 10 or more
            ' give 9.
            Select Case RowCount
                Case Is < 5
                    SetCaptionFont(GetOperationSettings(pomGantt.Defaults), New Font(pomGantt.Font.Name, 12, pomGantt.Font.Style, pomGantt.Font.Unit))
                Case Is < 10
                    SetCaptionFont(GetOperationSettings(pomGantt.Defaults), New Font(pomGantt.Font.Name, 11, pomGantt.Font.Style, pomGantt.Font.Unit))
                Case Else
                    SetCaptionFont(GetOperationSettings(pomGantt.Defaults), New Font(pomGantt.Font.Name, 9, pomGantt.Font.Style, pomGantt.Font.Unit))
            End Select

            ' Without colors, default fills are white and the minor grid pen is thin with an empty
            ' color. With colors, the default operation fill is blue.
            If Not Geometry.UiDefaults.UseColors Then
                DirectCast(GetFillColors(GetOperationSettings(pomGantt.Defaults)), Color())(0) = Color.White
                DirectCast(GetFillColors(GetOperationSettings(pomGantt.Defaults)), Color())(1) = Color.White
                SetEvenPeriodBrush(GetChartSettings(pomGantt.Defaults), CType(Brushes.White, SolidBrush))
                SetOddPeriodBrush(GetChartSettings(pomGantt.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
                SetChartAreaBrush(GetChartSettings(pomGantt.Defaults), Brushes.White)
                SetPenWidth(GetGridPen(GetMinorTickStep(GetChartSettings(pomGantt.Defaults))), 0.1F)
                SetPenColor(GetGridPen(GetMinorTickStep(GetChartSettings(pomGantt.Defaults))), Color.Empty)
            Else
                DirectCast(GetFillColors(GetOperationSettings(pomGantt.Defaults)), Color())(0) = Color.Blue
                DirectCast(GetFillColors(GetOperationSettings(pomGantt.Defaults)), Color())(1) = Color.Blue
            End If

            ' A start date of 0 puts the chart's time origin at the zero-based positions computed
            ' below (start = deviation − 1).
            SetPomGanttStartDate(pomGantt, 0)

            ' Tick spacing follows the last row's value. Up to 20 gives major and minor 1, 30
            ' gives 5 and 1, 150 gives 20 and 5, and 2000 or more gives 200 and 50.
            Select Case _values(RowCount)
                Case Is <= 5
                    SetTickTime(GetMajorTickStep(GetChartSettings(pomGantt.Defaults)), 1)
                    SetTickTime(GetMinorTickStep(GetChartSettings(pomGantt.Defaults)), 1)
                Case Is <= 10
                    SetTickTime(GetMajorTickStep(GetChartSettings(pomGantt.Defaults)), 1)
                    SetTickTime(GetMinorTickStep(GetChartSettings(pomGantt.Defaults)), 1)
                Case Is <= 20
                    SetTickTime(GetMajorTickStep(GetChartSettings(pomGantt.Defaults)), 1)
                    SetTickTime(GetMinorTickStep(GetChartSettings(pomGantt.Defaults)), 1)
                Case Is <= 50
                    SetTickTime(GetMajorTickStep(GetChartSettings(pomGantt.Defaults)), 5)
                    SetTickTime(GetMinorTickStep(GetChartSettings(pomGantt.Defaults)), 1)
                Case Is < 100
                    SetTickTime(GetMajorTickStep(GetChartSettings(pomGantt.Defaults)), 10)
                    SetTickTime(GetMinorTickStep(GetChartSettings(pomGantt.Defaults)), 5)
                Case Is < 200
                    SetTickTime(GetMajorTickStep(GetChartSettings(pomGantt.Defaults)), 20)
                    SetTickTime(GetMinorTickStep(GetChartSettings(pomGantt.Defaults)), 5)
                Case Is < 2000
                    SetTickTime(GetMajorTickStep(GetChartSettings(pomGantt.Defaults)), 100)
                    SetTickTime(GetMinorTickStep(GetChartSettings(pomGantt.Defaults)), 10)
                Case Else
                    SetTickTime(GetMajorTickStep(GetChartSettings(pomGantt.Defaults)), 200)
                    SetTickTime(GetMinorTickStep(GetChartSettings(pomGantt.Defaults)), 50)
            End Select

            For position = 1 To RowCount
                rowIndex = order(position)
                CreateResource4(pomGantt, CStr(rowIndex), DirectCast(Geometry.UiDefaults.LabelTexts, Object())(rowIndex))
            Next

            ' Key RowCount+1 lies past the row keys 1..RowCount, so the load resource never
            ' collides with a row resource. Its label ends with _currentIndex.
            loadResource = CType(CreateResource4(pomGantt, CStr(RowCount + 1), GetResourceObject(181982) & _currentIndex.ToString()), Resource)
            SetResourceStyle(loadResource, New GanttProperties.ResourceProperties())
            ' The relative height is CInt(RowCount*0.3): 10 rows give 3, and 3 rows give 0.9,
            ' which rounds to 1.
            CType(GetResourceStyle(loadResource), GanttProperties.ResourceProperties).Height.Mode = GanttProperties.HeightModes.Relative
            CType(GetResourceStyle(loadResource), GanttProperties.ResourceProperties).Height.Value = CInt(RowCount * 0.3)
            SetLoadFormat(GetResourceStyle(loadResource), GetResourceObject(21776))

            ' A single operation type is shared by every row's operation. Its gray or aqua fill is
            ' replaced inside the loop by each operation's own style.
            opType = CType(CreateType3(pomGantt), GanttProperties.OperationType)
            If Not Geometry.UiDefaults.UseColors Then
                DirectCast(GetFillColors(opType), Color())(0) = Color.LightGray
                DirectCast(GetFillColors(opType), Color())(1) = Color.LightGray
            Else
                DirectCast(GetFillColors(opType), Color())(0) = Color.Aqua
                DirectCast(GetFillColors(opType), Color())(1) = Color.Aqua
            End If
            SetOperationHeight(opType, 1)
            SetOperationShadowWidth(opType, 0)

            ' Clearing stops columns beyond this call's pointCount from keeping values left by an
            ' earlier call.
            Array.Clear(_distanceMatrix, 0, _distanceMatrix.Length)
            pointCount = 0
            ' Each row becomes a bar from _deviations−1 to _values−1, so deviation 3 and value 6
            ' give a bar from 2 to 5.
            For position = 1 To RowCount
                rowIndex = order(position)
                Dim startPos As Single = _deviations(rowIndex) - 1
                Dim finishPos As Single = _values(rowIndex) - 1
                Dim newOperation As Operation = CType(CreateOperation4(pomGantt, CStr(rowIndex), CStr(rowIndex), CStr(rowIndex), DirectCast(Geometry.UiDefaults.LabelTexts, Object())(rowIndex), startPos * timeScale, finishPos * timeScale, GetOperationTypeId(opType)), Operation)
                SetOperationStyle(newOperation, New GanttProperties.OperationProperties())
                If Not Geometry.UiDefaults.UseColors Then
                    DirectCast(GetFillColors(GetOperationStyle(newOperation)), Color())(0) = Color.White
                    DirectCast(GetFillColors(GetOperationStyle(newOperation)), Color())(1) = Color.White
                Else
                    ' The fill comes from Palette at Levels(rowIndex), so rows with the same level
                    ' share a color, and every level must be a valid Palette index.
                    DirectCast(GetFillColors(GetOperationStyle(newOperation)), Color())(0) = DirectCast(Helpers.FlexGridHelpers.Palette, Color())(Levels(rowIndex))
                    DirectCast(GetFillColors(GetOperationStyle(newOperation)), Color())(1) = DirectCast(Helpers.FlexGridHelpers.Palette, Color())(Levels(rowIndex))
                End If
                SetOperationShadowWidth(GetOperationStyle(newOperation), 0)

                ' Only rows at the current level feed the load curve, each adding +RawValues at
                ' its start and −RawValues at its finish. Row 0 of _distanceMatrix holds positions
                ' and row 1 holds deltas, in columns 1..pointCount, so pointCount ends at twice
                ' the number of matching rows.
                If Levels(rowIndex) = _currentIndex Then
                    pointCount = pointCount + 1
                    _distanceMatrix(0, pointCount) = startPos * timeScale
                    _distanceMatrix(1, pointCount) = RawValues(rowIndex)
                    pointCount = pointCount + 1
                    _distanceMatrix(0, pointCount) = finishPos * timeScale
                    _distanceMatrix(1, pointCount) = -RawValues(rowIndex)
                End If
            Next
            SetControlVisible(GetPomGanttChart(Me), True)
            ' The local reference is dropped, and every later step reaches the chart through
            ' GetPomGanttChart(Me).
            pomGantt = Nothing

            ' Slot 0 of both arrays is unused. pointIndex starts as the identity and is passed
            ' through the sort with positions, so each sorted position can still find its delta
            ' column. With no matching rows pointCount stays 0, both loops are skipped and the
            ' load data keeps only column 0.
            Dim positions(pointCount) As Single
            Dim pointIndex(pointCount) As Integer
            For pointNo = 1 To pointCount
                positions(pointNo) = _distanceMatrix(0, pointNo)
                pointIndex(pointNo) = pointNo
            Next
            SortSinglesAscendingWithIndex(pointCount, positions, pointIndex)

            ' Row 0 of loadData holds the sorted positions and row 1 the running sum of deltas.
            ' Column 0 stays at (0, 0) and serves as the sum's starting point, and events at the
            ' same position take successive columns.
            Dim loadData(1, pointCount) As Double
            _ganttScale = 0
            _loadSteps = New List(Of Tuple(Of Single, Single))
            For pointNo = 1 To pointCount
                loadData(0, pointNo) = positions(pointNo)
                loadData(1, pointNo) = loadData(1, pointNo - 1) + _distanceMatrix(1, pointIndex(pointNo))
                ' _ganttScale ends as the peak cumulative load, and the capacity tick step below
                ' is chosen from it.
                If loadData(1, pointNo) > _ganttScale Then
                    _ganttScale = CSng(loadData(1, pointNo))
                End If
                ' Example: one matching row from 2 to 5 with RawValues 4 gives events (2,+4) and
                ' (5,−4). At position 2 the step pair (1,0),(3,0) is added, and at 5 the pair
                ' (3,4),(6,4); the +1 maps positions back to the rows' 1-based values, and the
                ' peak is 4. Repeated positions, or a first event at 0, add no pair.
                If loadData(0, pointNo) <> loadData(0, pointNo - 1) Then
                    range = New Tuple(Of Single, Single)(CSng(loadData(0, pointNo - 1) + 1), CSng(loadData(1, pointNo - 1)))
                    _loadSteps.Add(range)
                    range = New Tuple(Of Single, Single)(CSng(loadData(0, pointNo) + 1), CSng(loadData(1, pointNo - 1)))
                    _loadSteps.Add(range)
                End If
            Next

            ' With a peak of 4 the capacity ticks are major 2 and minor 1. Below 4 they are 1 and
            ' 1, and 20 or more gives 10 and 10.
            Select Case _ganttScale
                Case Is < 4
                    SetTickCapacity(GetMajorTickStep(GetChartSettings(CType(GetPomGanttChart(Me), POMGantt).Defaults)), 1)
                    SetTickCapacity(GetMinorTickStep(GetChartSettings(CType(GetPomGanttChart(Me), POMGantt).Defaults)), 1)
                Case Is < 10
                    SetTickCapacity(GetMajorTickStep(GetChartSettings(CType(GetPomGanttChart(Me), POMGantt).Defaults)), 2)
                    SetTickCapacity(GetMinorTickStep(GetChartSettings(CType(GetPomGanttChart(Me), POMGantt).Defaults)), 1)
                Case Is < 20
                    SetTickCapacity(GetMajorTickStep(GetChartSettings(CType(GetPomGanttChart(Me), POMGantt).Defaults)), 2)
                    SetTickCapacity(GetMinorTickStep(GetChartSettings(CType(GetPomGanttChart(Me), POMGantt).Defaults)), 1)
                Case Else
                    SetTickCapacity(GetMajorTickStep(GetChartSettings(CType(GetPomGanttChart(Me), POMGantt).Defaults)), 10)
                    SetTickCapacity(GetMinorTickStep(GetChartSettings(CType(GetPomGanttChart(Me), POMGantt).Defaults)), 10)
            End Select

            SetResourceViewType(loadResource, Resource.ViewTypes.Loads)
            SetCustomLoadData(loadResource, True)
            ' loadData is handed to the load resource in the same layout as capacityData: time in
            ' row 0, amount in row 1.
            SetResourceLoadData(loadResource, loadData)
            ' Capacity is a flat line at FillRatios(_currentIndex), running from −1 to the last
            ' row's shifted finish _values(RowCount)−1.
            capacityData = New Double(,) {{-1, _values(RowCount) - 1}, {FillRatios(_currentIndex), FillRatios(_currentIndex)}}
            SetResourceCapacityData(loadResource, capacityData)

            If Geometry.UiDefaults.UseColors Then
                SetCapacityBrush(GetResourceStyle(loadResource), Brushes.White)
                SetCapacityPen(GetResourceStyle(loadResource), Pens.Gray)
                ' If any call in this block throws, such as the Palette lookup at _currentIndex,
                ' the remaining load settings are skipped. The white capacity brush and gray pen
                ' set just before the Try then stay in place.
                Try
                    SetCapacityBrush(GetResourceStyle(loadResource), Brushes.White)
                    SetCapacityPen(GetResourceStyle(loadResource), Pens.Gray)
                    Dim loadBrush As New SolidBrush(DirectCast(Helpers.FlexGridHelpers.Palette, Color())(_currentIndex))
                    SetLoadBrush(GetResourceStyle(loadResource), loadBrush)
                    SetLoadPen(GetResourceStyle(loadResource), Pens.Yellow)
                    SetInvalidLoadBrush(GetResourceStyle(loadResource), Brushes.Red)
                    SetInvalidLoadPen(GetResourceStyle(loadResource), Pens.Red)
                Catch ex As Exception
                End Try
            Else
                SetCapacityBrush(GetResourceStyle(loadResource), Brushes.White)
                SetLoadBrush(GetResourceStyle(loadResource), Brushes.Gray)
                SetInvalidLoadBrush(GetResourceStyle(loadResource), Brushes.Gray)
                SetCapacityPen(GetResourceStyle(loadResource), Pens.White)
                SetLoadPen(GetResourceStyle(loadResource), Pens.Gray)
                SetInvalidLoadPen(GetResourceStyle(loadResource), Pens.Gray)
            End If

            ' The span starts at the last row's value and grows to the largest row value, so
            ' values 6, 9 and 4 give 9.
            Dim spanEnd As Single = _values(RowCount)
            For rowIndex = 1 To RowCount
                If _values(rowIndex) > spanEnd Then spanEnd = _values(rowIndex)
            Next
            SetPomGanttTimeSpan(GetPomGanttChart(Me), spanEnd)
            ' The horizontal scroll bar is hidden, and the refresh that follows draws everything
            ' configured above.
            SetHScrollBarMode(GetChartSettings(CType(GetPomGanttChart(Me), POMGantt).Defaults), GanttProperties.ScrollBarMode.VisibleNever)
            RefreshGantt(GetPomGanttChart(Me))
        End Sub

    End Class
End Namespace
