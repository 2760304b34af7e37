' Handles one button click that records a new step from four text boxes, finds that step's lowest
' running total against all earlier steps, and redraws a two-series column chart. The four inputs
' go through ComputeScaleValue into MinValues, XValues, YValues and MaxValues at index
' _entryCount. The step is echoed to the primary grid, and the secondary grid gets a node row, one
' row per earlier candidate, a summary row and a result row. ZValues and PointIndexes carry each
' step's best total and chosen start into later clicks. _rowCount takes _entryCount and
' _entryCount then advances, so the next click fills the following index.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class ChartForm
        Inherits Form

        Private Sub RebuildChart(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
            Dim gridLine As String
            Dim stepTotal As String
            Dim summaryLine As String
            Dim stepRange As String
            Dim rowIndex As Long
            Dim cellRange As CellRange
            Dim pathCell As CellRange
            Dim lastRow As Row
            Dim chart As FlexChart
            Dim pointCount As Integer
            Dim minSeries As Object
            Dim xData() As Double
            Dim yData() As Double
            Dim averageSeries As Object
            Dim averageData() As Double
            Dim callArgs() As Object
            Dim copyBack() As Boolean
            Dim axis As Object

            ' Step 50 is the last one: once it is recorded (_rowCount 50), later clicks stop here.
            ' The counter itself stays at 50, the last index of the input arrays.
            If _rowCount >= 50 Then
                Exit Sub
            End If

            ' Each later exit calls EndGridUpdate on the secondary grid to pair with this call;
            ' the early exit above returns before it, so it needs no pairing.
            BeginGridUpdate(GetSecondaryGrid(Me))
            ' All four inputs land at index _entryCount, which becomes _rowCount below, so the
            ' calculation reads the values just entered as the current step r.
            MinValues(_entryCount) = ComputeScaleValue(GetTextBoxText(GetDjControl(Me)))
            XValues(_entryCount) = ComputeScaleValue(GetTextBoxText(GetCrControl(Me)))
            YValues(_entryCount) = ComputeScaleValue(GetTextBoxText(GetClControl(Me)))
            MaxValues(_entryCount) = ComputeScaleValue(GetTextBoxText(GetCpControl(Me)))

            ' The leading number uses _rowCount before it is reassigned; after any earlier click
            ' that equals _entryCount, so it matches the step being recorded.
            gridLine = CStr(ConcatStringArray(New String() {CStr(ConvertToString2(_rowCount + 1)), CStr(GetResourceObject(5522)), CStr(GetTextBoxText(GetCrControl(Me))), CStr(GetResourceObject(5522)), CStr(GetTextBoxText(GetClControl(Me))), CStr(GetResourceObject(5522)), CStr(GetTextBoxText(GetCpControl(Me))), CStr(GetResourceObject(5522)), CStr(GetTextBoxText(GetDjControl(Me)))}))
            AddGridItem(GetPrimaryGrid(Me), gridLine)

            ' AverageValues(1..50) is cleared on every click before the second chart series reads
            ' AverageValues(1..pointCount) below. The loop counter is a form field, so it is left
            ' at 51.
            For _columnCount = 1 To 50
                AverageValues(_columnCount) = 0
            Next

            _rowCount = _entryCount
            ' Collapses the previous step's node so that only the newest step stays expanded. With
            ' a single step there is nothing to collapse. The totals list follows that node, so it
            ' is the last node row, searched from the bottom.
            If _rowCount > 1 Then
                For rowIndex = GetGridRowCount(GetGridRows(GetSecondaryGrid(Me))) - 1 To 0 Step -1
                    lastRow = CType(GetRowAt(GetGridRows(GetSecondaryGrid(Me)), CInt(rowIndex)), Row)
                    If GetRowIsNode(lastRow) Then
                        SetNodeCollapsed(GetRowNode(lastRow), True)
                        Exit For
                    End If
                Next
            End If

            ' The candidate rows, summary row and result row added below all follow this node row
            ' in a fixed order, which the highlight offset near the end relies on.
            AddGridItem(GetSecondaryGrid(Me), ConcatThreeStrings(ResourceKeys.CellText.StepPrefix, GetResourceObject(50772), ConvertToString2(_rowCount)))
            SetRowIsNode(GetRowAt(GetGridRows(GetSecondaryGrid(Me)), GetGridRowCount(GetGridRows(GetSecondaryGrid(Me))) - 1), True)

            ' Starts with the candidate whose start is step r itself: XValues(r) +
            ' MaxValues(r)*MinValues(r) + ZValues(r-1). The loop below only covers starts 1 to
            ' r-1, so this covers the last one.
            ZValues(_rowCount) = XValues(_rowCount) + MaxValues(_rowCount) * MinValues(_rowCount) + ZValues(_rowCount - 1)
            PointIndexes(_rowCount) = _rowCount

            stepTotal = CStr(ConcatFourStrings(GetResourceObject(50786), ConvertToString2(ZValues(_rowCount - 1)), GetResourceObject(50796), ConvertToString2(XValues(_rowCount) + MaxValues(_rowCount) * MinValues(_rowCount))))
            summaryLine = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(50802)), CStr(FormatValue(_rowCount - 1, GetResourceObject(2254))), CStr(GetResourceObject(50810)), CStr(FormatValue(_rowCount, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(_rowCount, GetResourceObject(2254))), stepTotal, CStr(GetResourceObject(50822)), CStr(ConvertToString2(ZValues(_rowCount)))}))

            ' For each earlier start j, _currentScale = XValues(j) + ZValues(j-1) + the sum over
            ' steps i from j to r of MaxValues(j)*MinValues(i) plus YValues(i) times every later
            ' MinValues(k). Example: MinValues 10 and 20, XValues 100 for both steps, MaxValues 1,
            ' YValues(1) 2, ZValues(0) 0, so ZValues(1) = 110. At r=2 the first candidate is
            ' 100+20+110 = 230. For j=1: 10+40 + 20 = 70, so the total is 100+70+0 = 170. That is
            ' lower, so ZValues(2) becomes 170 and PointIndexes(2) becomes 1.
            For _columnCount = 1 To _rowCount - 1
                _maxValue = 0
                For _selectedRow = _columnCount To _rowCount
                    _minValue = 0
                    ' Adds YValues(i) once for each later step's MinValues. For i = r the range is
                    ' empty and adds nothing.
                    For _selectedColumn = _selectedRow + 1 To _rowCount
                        _minValue += YValues(_selectedRow) * MinValues(_selectedColumn)
                    Next
                    _maxValue = _maxValue + MaxValues(_columnCount) * MinValues(_selectedRow) + _minValue
                Next

                stepRange = CStr(ConcatStringArray(New String() {CStr(GetResourceObject(50830)), CStr(FormatValue(_columnCount, GetResourceObject(2254))), CStr(GetResourceObject(5734)), CStr(FormatValue(_rowCount, GetResourceObject(2254))), CStr(GetResourceObject(5740))}))
                _currentScale = XValues(_columnCount) + _maxValue + ZValues(_columnCount - 1)
                AddGridItem(GetSecondaryGrid(Me), ConcatStringArray(New String() {CStr(GetResourceObject(50802)), CStr(FormatValue(_columnCount - 1, GetResourceObject(2254))), CStr(GetResourceObject(50838)), stepRange, CStr(GetResourceObject(50822)), CStr(FormatValue(ZValues(_columnCount - 1), GetResourceObject(2254))), CStr(GetResourceObject(50796)), CStr(FormatValue(_maxValue + XValues(_columnCount), GetResourceObject(33018))), CStr(GetResourceObject(50822)), CStr(FormatValue(_currentScale, GetResourceObject(33018)))}))

                ' Only a strictly lower total replaces the current best. On a tie the start r kept
                ' from above wins, and among earlier starts the smallest j wins.
                If _currentScale < ZValues(_rowCount) Then
                    ZValues(_rowCount) = _currentScale
                    PointIndexes(_rowCount) = _columnCount
                End If
            Next

            ' The summary describes the start-at-r candidate. It is added after the loop, so it
            ' sits just above the result row, one row past the candidate for start r-1.
            AddGridItem(GetSecondaryGrid(Me), summaryLine)
            AddGridItem(GetSecondaryGrid(Me), ConcatStringArray(New String() {CStr(ResourceKeys.CellText.ResultLabel), CStr(GetResourceObject(2248)), CStr(ResourceKeys.CellText.ResultText), CStr(GetResourceObject(50846)), CStr(ConvertToString2(_rowCount)), CStr(GetResourceObject(50858)), CStr(FormatValue(_rowCount, GetResourceObject(2254))), CStr(GetResourceObject(50786)), CStr(FormatValue(ZValues(_rowCount), GetResourceObject(33018)))}))

            rowIndex = GetGridRowCount(GetGridRows(GetSecondaryGrid(Me))) - 1
            ' The result row shows columns 1–2 in red text and columns 0–2 on the info back color.
            cellRange = GetCellRangeOf(GetSecondaryGrid(Me), CInt(rowIndex), 1, CInt(rowIndex), 2)
            SetCellForeColor(cellRange.StyleNew, CreateRedColor())
            cellRange = GetCellRangeOf(GetSecondaryGrid(Me), CInt(rowIndex), 0, CInt(rowIndex), 2)
            SetCellBackColor(cellRange.StyleNew, GetInfoColor())

            ' The summary row is two rows from the end and stands for start r, and each step back
            ' from r moves one row up. With r=2 and PointIndexes(2)=1 this picks the third row
            ' from the end, the j=1 candidate, and colors its column 2 red.
            rowIndex = GetGridRowCount(GetGridRows(GetSecondaryGrid(Me))) - 1 - (_rowCount - PointIndexes(_rowCount)) - 1
            pathCell = GetCellRangeOf(GetSecondaryGrid(Me), CInt(rowIndex), 2, CInt(rowIndex), 2)
            SetCellForeColor(pathCell.StyleNew, CreateRedColor())
            ' Scrolls so the newest result row is at the top of the view.
            SetGridTopRow(GetSecondaryGrid(Me), GetGridRowCount(GetGridRows(GetSecondaryGrid(Me))) - 1)

            ' After the 50th index is recorded, the method warns and stops without advancing
            ' _entryCount or redrawing. _rowCount is now 50, so the check at the top turns away
            ' any later click. _columnCount only receives the message box result here.
            If _entryCount >= 50 Then
                _columnCount = CInt(ShowMessageBox(GetResourceObject(50870), MsgBoxStyle.Critical, GetFormText(Me)))
                EndGridUpdate(GetSecondaryGrid(Me))
                Exit Sub
            End If
            _entryCount = _entryCount + 1

            ' All four labels show the new _entryCount, the index the next click will fill.
            SetLabelText(GetFirstLabel(Me), ConcatThreeStrings(_exportFileName, IntToString(_entryCount), GetResourceObject(2656)))
            SetLabelText(GetSecondLabel(Me), ConcatThreeStrings(_titleText, IntToString(_entryCount), GetResourceObject(2656)))
            SetLabelText(GetThirdLabel(Me), ConcatThreeStrings(_unitText, IntToString(_entryCount), GetResourceObject(2656)))
            SetLabelText(GetFourthLabel(Me), ConcatThreeStrings(_formatText, IntToString(_entryCount), GetResourceObject(2656)))
            AccumulateTotals(Nothing, Nothing)

            chart = CType(GetChartView(Me), FlexChart)
            BeginChartUpdate(chart)
            ClearChartSeries(chart.Series)

            ' Charts steps 1 through the one just recorded. After recording step 3, _entryCount is
            ' 4 and pointCount is 3, so the x values are 1, 2 and 3.
            pointCount = _entryCount - 1
            minSeries = New Series()
            xData = New Double(pointCount - 1) {}
            yData = New Double(pointCount - 1) {}
            For _columnCount = 1 To pointCount
                xData(_columnCount - 1) = _columnCount
                yData(_columnCount - 1) = MinValues(_columnCount)
            Next

            ' Late-bound member names come from resource strings. This call sets the member named
            ' by resource 50940 to the Column chart type.
            LateSetMember(minSeries, Nothing, GetResourceObject(50940), New Object() {C1.Chart.ChartType.Column}, Nothing, Nothing)
            callArgs = New Object() {xData, yData}
            copyBack = New Boolean() {True, True}
            ' copyBack asks the late-bound call to report its arguments after it returns. The
            ' checks below convert any argument marked as changed back into Double() and replace
            ' the local array.
            LateCallMember(minSeries, Nothing, GetResourceObject(50962), callArgs, Nothing, Nothing, copyBack, True)
            If copyBack(0) Then
                xData = CType(ChangeObjectType(GetObjectValueCopy(callArgs(0)), GetTypeFromHandleValue(GetType(Double()).TypeHandle)), Double())
            End If
            If copyBack(1) Then
                yData = CType(ChangeObjectType(GetObjectValueCopy(callArgs(1)), GetTypeFromHandleValue(GetType(Double()).TypeHandle)), Double())
            End If
            ' Reads the member named by resource 50980 and sets its member named by resource 50994
            ' to the orange-red color for this series.
            LateSetComplexMember(LateGetMember(minSeries, Nothing, GetResourceObject(50980), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(50994), New Object() {GetOrangeRedColor()}, Nothing, Nothing, False, True)
            LateSetMember(minSeries, Nothing, GetResourceObject(51016), New Object() {ResourceKeys.CellText.FirstSeriesName}, Nothing, Nothing)
            chart.Series.Add(CType(minSeries, Series))

            averageSeries = New Series()
            averageData = New Double(pointCount - 1) {}
            For _columnCount = 1 To pointCount
                averageData(_columnCount - 1) = AverageValues(_columnCount)
            Next

            LateSetMember(averageSeries, Nothing, GetResourceObject(50940), New Object() {C1.Chart.ChartType.Column}, Nothing, Nothing)
            ' Reuses xData, which may have been replaced by the copy back above, so both series
            ' share the same x positions.
            callArgs = New Object() {xData, averageData}
            copyBack = New Boolean() {True, True}
            LateCallMember(averageSeries, Nothing, GetResourceObject(50962), callArgs, Nothing, Nothing, copyBack, True)
            If copyBack(0) Then
                xData = CType(ChangeObjectType(GetObjectValueCopy(callArgs(0)), GetTypeFromHandleValue(GetType(Double()).TypeHandle)), Double())
            End If
            If copyBack(1) Then
                averageData = CType(ChangeObjectType(GetObjectValueCopy(callArgs(1)), GetTypeFromHandleValue(GetType(Double()).TypeHandle)), Double())
            End If
            LateSetComplexMember(LateGetMember(averageSeries, Nothing, GetResourceObject(50980), New Object() {}, Nothing, Nothing, Nothing), Nothing, GetResourceObject(50994), New Object() {GetLightBlueColor()}, Nothing, Nothing, False, True)
            LateSetMember(averageSeries, Nothing, GetResourceObject(51016), New Object() {ResourceKeys.CellText.SecondSeriesName}, Nothing, Nothing)
            chart.Series.Add(CType(averageSeries, Series))

            SetChartTitleContent(GetFlexChartHeader(GetChartView(Me)), ConcatStringArray(New String() {CStr(ResourceKeys.CellText.FirstSeriesName), CStr(GetResourceObject(2248)), CStr(ResourceKeys.CellText.HeaderMiddleText), CStr(GetResourceObject(2248)), CStr(ResourceKeys.CellText.SecondSeriesName)}))
            SetContextMenu(chart, GetChartContextMenu(Me))
            SetControlMargin(chart, New Padding(50))
            SetLegendPosition(GetChartLegend(chart), CType(3, C1.Chart.Position))

            axis = GetChartAxisX(chart)
            SetAxisTitle(axis, ResourceKeys.CellText.XAxisTitle)
            SetAxisFormat(axis, GetResourceObject(2254))
            SetAxisLine(axis, True)
            SetAxisMajorGrid(axis, False)
            SetAxisMajorUnit(axis, 1.0)

            axis = GetChartAxisY(chart)
            SetAxisTitle(axis, ResourceKeys.CellText.YAxisTitle)
            SetAxisFormat(axis, GetResourceObject(6572))
            SetAxisLine(axis, True)
            SetAxisMajorGrid(axis, False)
            SetAxisMajorTickMarks(axis, CType(1, C1.Chart.TickMark))
            SetAxisLabelAlignment(axis, CType(0, C1.Chart.AxisLabelAlignment))

            EndChartUpdate(chart)
            chart = Nothing

            ' Returns focus to the control read into MinValues for the next entry before the grid
            ' update that began at the start is closed.
            InvokeHelperOnObject(GetDjControl(Me))
            FocusControl(GetDjControl(Me))
            EndGridUpdate(GetSecondaryGrid(Me))
        End Sub

    End Class
End Namespace
