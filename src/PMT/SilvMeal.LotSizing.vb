' Handles each press of the run button as one new period of demand for a lot-sizing method, chosen
' by whichever of three menu items is checked, then rebuilds the chart from scratch. The two cost
' boxes are read on every press, but the first accepted demand disables both boxes, and _lastIndex
' at -1 marks that no demand has been accepted yet. Per-period state lives in shared arrays
' indexed by period: _rowHeights holds demands, _columnWidths holds lot quantities (written only
' at lot-start periods), _costValues holds the value computed for each period, and
' _holdingCostSeries holds the value that closed a lot, with NaN elsewhere. The first grid gains
' one row per period plus a highlighted summary row for each closed lot. The second grid is cut
' back to one row and refilled with the working for the current press only.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class SilvMeal
    Inherits System.Windows.Forms.Form

#Region "Helper Procedures"
    ''' <summary>
    ''' All work for one press happens here, and every value needed by the next press is kept in
    ''' fields rather than re-read from the grids. Early Exit Sub paths skip the chart redraw and
    ''' the column resize at the end, so the screen keeps showing the previous state.
    ''' </summary>
    Private Sub BuildChart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunButton.Click
        Dim period As Integer
        Dim periodCount As Integer
        Dim detail As String
        Dim range As CellRange

        ' The arrays are wiped only while _columnIndex is below 1. Once any branch has set it to 1
        ' or more, history persists across presses, which is how later periods see earlier demands
        ' and lot quantities.
        If _columnIndex < 1 Then
            ClearArrayRange(_costValues, 0, _costValues.Length)
            ClearArrayRange(_holdingCostSeries, 0, _holdingCostSeries.Length)
            ClearArrayRange(_rowHeights, 0, _rowHeights.Length)
            ClearArrayRange(_columnWidths, 0, _columnWidths.Length)
            periodCount = 0
        End If
        ' Cuts the second grid back to its first row, so the explanation rows added below describe
        ' only this press.
        SetRowCount(GetGridRows2(GetSecondList(Me)), 1)
        ' An empty or non-numeric cost box changes no state; focus goes to that box.
        If Not (IsNumeric(GetTextBoxText(GetFirstTextBox(Me))) And IsNumeric(GetTextBoxText(GetThirdTextBox(Me)))) Then
            FocusControl(If(IsNumeric(GetTextBoxText(GetFirstTextBox(Me))), GetThirdTextBox(Me), GetFirstTextBox(Me)))
            Exit Sub
        End If
        ' The cost values are parsed again on every press, even after the boxes are disabled.
        ' _dragStartX multiplies each carried demand by the number of periods it is carried, and
        ' _dragStartY is the fixed charge added once per lot.
        _dragStartX = CSng(GetTextBoxText(GetFirstTextBox(Me)))
        _dragStartY = CSng(GetTextBoxText(GetThirdTextBox(Me)))
        ' An empty or non-numeric demand changes no state; focus just returns to the entry box.
        If Not IsNumeric(GetTextBoxText(GetDataTextBox(Me))) Then
            FocusControl(GetDataTextBox(Me))
            Exit Sub
        End If

        ' The three method blocks are separate If statements rather than an If/ElseIf chain.
        ' periodCount ends up with the value from whichever checked block ran last.
        If IsToolStripMenuItemChecked(GetSilverMealMenuItem(Me)) Then
            SetChartTitleContent(GetFlexChartHeader(GetChartView(Me)), ResourceKeys.CellText.DemandLabel & CreateLookupValue(2248) & ResourceKeys.CellText.MethodLabel & CreateLookupValue(2248) & ResourceKeys.CellText.LotSizeLabel & CreateLookupValue(276742) & ResourceKeys.CellText.ChartSubtitle)
            ' First accepted demand. A lot starts at period 1, and _clickCount is used as the
            ' absolute current period in this block.
            If _lastIndex = -1 Then
                _columnIndex = 1
                _clickCount = _columnIndex
                _rowHeights(_clickCount) = CSng(GetTextBoxText(GetDataTextBox(Me)))
                ' A zero first demand exits before _lastIndex leaves -1, so the next press is
                ' treated as a first entry again.
                If _rowHeights(_clickCount) = 0 Then
                    FocusControl(GetDataTextBox(Me))
                    Exit Sub
                End If
                ' A lot's quantity starts as the demand of its first period. Later periods grow it
                ' through the extend branch.
                _columnWidths(_columnIndex) = _rowHeights(_clickCount)
                ' A one-period lot costs only the fixed charge, so its cost per period equals
                ' _dragStartY. _unitCost keeps the last accepted cost per period, which is the
                ' value the next period is compared against.
                _dragOffsetX = _dragStartY
                _unitCost = _dragOffsetX
                _costValues(_clickCount - 1) = _dragOffsetX
                ' NaN leaves a gap in the goal series, so only periods that closed a lot get a
                ' marker.
                _holdingCostSeries(_clickCount - 1) = Double.NaN
                _setupCost = _unitCost
                AddGridItem(GetFirstList(Me), Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_rowHeights(_columnIndex), CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_dragOffsetX, CreateLookupValue(31726)))
                AddGridItem(GetSecondList(Me), ResourceKeys.CellText.PeriodLabel & CreateLookupValue(2248) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(19306) & ResourceKeys.CellText.ThroughPeriodLabel & CreateLookupValue(2248) & Format(_clickCount, CreateLookupValue(2254)))
                detail = CreateLookupValue(54468) & GetTextBoxText(GetThirdTextBox(Me)) & CreateLookupValue(276816) & GetTextBoxText(GetThirdTextBox(Me))
                AddGridItem(GetSecondList(Me), CreateLookupValue(276828) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5734) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(241004) & detail)
                ' _scrollMaximum is the running total cost of the open lot. It starts at the fixed
                ' charge, and each later period adds its carrying charge.
                _scrollMaximum = _dragStartY
                _lastIndex = 0
                SetControlEnabled(GetFirstTextBox(Me), False)
                SetControlEnabled(GetThirdTextBox(Me), False)
            Else
                _clickCount = _clickCount + 1
                ' Any period number of 100 or more is refused with a message before its demand is
                ' read.
                If _clickCount >= 100 Then
                    MsgBox(ResourceKeys.CellText.TooManyPeriodsMessage & CreateLookupValue(28152), MsgBoxStyle.Critical, GetFormText(Me))
                    Exit Sub
                End If
                _rowHeights(_clickCount) = CSng(GetTextBoxText(GetDataTextBox(Me)))
                ' A period k periods after the lot start adds k × _dragStartX × demand. For
                ' example, with fixed charge 100, _dragStartX 2 and demands 50 then 30: period 2
                ' adds 1×2×30 = 60, the total becomes 160, and the cost per period is 160/2 = 80.
                _scrollMaximum = _scrollMaximum + (_clickCount - _columnIndex) * _dragStartX * _rowHeights(_clickCount)
                _dragOffsetX = _scrollMaximum / (_clickCount - _columnIndex + 1)
                _costValues(_clickCount - 1) = _dragOffsetX
                _holdingCostSeries(_clickCount - 1) = Double.NaN
                detail = CreateLookupValue(54468) & GetTextBoxText(GetThirdTextBox(Me))
                ' Builds the text of each carried term. After the loop, period equals _clickCount
                ' + 1, so period - _columnIndex on the next line is the number of periods in the
                ' lot, the same divisor used above.
                For period = _columnIndex + 1 To _clickCount
                    detail = detail & CreateLookupValue(118328) & GetTextBoxText(GetFirstTextBox(Me)) & CreateLookupValue(5354) & Format(period - _columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5354) & Format(_rowHeights(period), CreateLookupValue(5492))
                Next
                detail = detail & CreateLookupValue(57710) & Format(period - _columnIndex, CreateLookupValue(2254)) & CreateLookupValue(44742) & Format(_dragOffsetX, CreateLookupValue(31726))
                AddGridItem(GetSecondList(Me), ResourceKeys.CellText.PeriodLabel & CreateLookupValue(2248) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(19306) & ResourceKeys.CellText.ThroughPeriodLabel & CreateLookupValue(2248) & Format(_clickCount, CreateLookupValue(2254)))
                ' A tie keeps the period in the lot. Continuing the example, 80 <= 100 extends the
                ' lot to quantity 80. A demand of 40 in period 3 makes the total 160 + 2×2×40 =
                ' 320 and the cost per period about 106.7, which is above 80 and closes the lot.
                If _dragOffsetX <= _unitCost Then
                    _columnWidths(_columnIndex) = _columnWidths(_columnIndex) + _rowHeights(_clickCount)
                    _unitCost = _dragOffsetX
                    AddGridItem(GetSecondList(Me), CreateLookupValue(276828) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5734) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(241004) & detail)
                    AddGridItem(GetFirstList(Me), Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_rowHeights(_clickCount), CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_dragOffsetX, CreateLookupValue(31726)))
                Else
                    ' Adds the closed lot's total cost to _zoomFactor as the last accepted cost
                    ' per period times the periods in the lot, for example 80 × 2 = 160.
                    _zoomFactor = _zoomFactor + _unitCost * (_clickCount - _columnIndex)
                    ' Summary row for the closed lot. Its quantity cell is colored, and its first
                    ' cell is left-aligned so the longer text reads from the start.
                    AddGridItem(GetFirstList(Me), ResourceKeys.CellText.LotText & CreateLookupValue(2248) & ResourceKeys.CellText.OrderText & CreateLookupValue(2248) & ResourceKeys.CellText.QuantityText & CreateLookupValue(2248) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(276846) & Format(_columnWidths(_columnIndex), CreateLookupValue(2254)))
                    range = GetGridCellRange(GetFirstList(Me), GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 3, GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 3)
                    SetCellStyleForeColor(range.StyleNew, GetBlueColor())
                    SetCellStyleBackColor(range.StyleNew, GetLightBlue())
                    range = GetGridCellRange(GetFirstList(Me), GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 0, GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 0)
                    SetCellStyleTextAlign(range.StyleNew, TextAlignEnum.LeftCenter)
                    AddGridItem(GetSecondList(Me), CreateLookupValue(276828) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5734) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(241004) & detail)
                    AddGridItem(GetSecondList(Me), ResourceKeys.CellText.ResultHeaderText & CreateLookupValue(276860))
                    range = GetGridCellRange(GetSecondList(Me), GetRowCount(GetGridRows2(GetSecondList(Me))) - 1, 0, GetRowCount(GetGridRows2(GetSecondList(Me))) - 1, 0)
                    SetCellStyleForeColor(range.StyleNew, GetWhiteColor())
                    SetCellStyleBackColor(range.StyleNew, GetOrangeRedColor())
                    ' The rejected period becomes the start of a new lot and is handled like a
                    ' first entry: its lot quantity is its own demand, and its cost is the fixed
                    ' charge alone.
                    _columnIndex = _clickCount
                    _scrollMaximum = 0
                    _columnWidths(_columnIndex) = 0
                    _columnWidths(_columnIndex) = _rowHeights(_clickCount)
                    _dragOffsetX = _dragStartY
                    ' The rejected cost (about 106.7 in the example) is moved into the goal series
                    ' before the fixed charge overwrites the cost array slot for the same period.
                    _holdingCostSeries(_clickCount - 1) = _costValues(_clickCount - 1)
                    _costValues(_clickCount - 1) = _dragOffsetX
                    _unitCost = _dragOffsetX
                    AddGridItem(GetFirstList(Me), Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_rowHeights(_columnIndex), CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_dragOffsetX, CreateLookupValue(31726)))
                    detail = CreateLookupValue(54468) & GetTextBoxText(GetThirdTextBox(Me)) & CreateLookupValue(276816) & GetTextBoxText(GetThirdTextBox(Me))
                    AddGridItem(GetSecondList(Me), CreateLookupValue(276828) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5734) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(241004) & detail)
                    _scrollMaximum = _dragStartY
                    _lastIndex = 0
                    SetControlEnabled(GetFirstTextBox(Me), False)
                    SetControlEnabled(GetThirdTextBox(Me), False)
                End If
            End If
            ' The label shows the period whose demand the next press will take.
            SetLabelText(GetPeriodLabel(Me), ResourceKeys.CellText.CurrentPeriodText & CreateLookupValue(276646) & Format(_clickCount + 1, CreateLookupValue(2254)) & CreateLookupValue(2656))
            periodCount = _clickCount
        End If

        If IsToolStripMenuItemChecked(GetGroffMenuItem(Me)) Then
            ' In this branch _columnIndex is the lot start and _clickCount is the offset within
            ' the lot, so the absolute period is their sum.
            SetChartTitleContent(GetFlexChartHeader(GetChartView(Me)), ResourceKeys.CellText.DemandLabel & CreateLookupValue(2248) & ResourceKeys.CellText.MethodLabel & CreateLookupValue(2248) & ResourceKeys.CellText.LotSizeLabel & CreateLookupValue(276698) & ResourceKeys.CellText.ChartSubtitle)
            ' Threshold compared with each carried period's value. For example, fixed charge 100
            ' with _dragStartX 2 gives 2×100/2 = 100.
            _unitCost = 2.0F * _dragStartY / _dragStartX
            If _lastIndex = -1 Then
                _columnIndex = 1
                _clickCount = 0
                _rowHeights(_columnIndex) = CSng(GetTextBoxText(GetDataTextBox(Me)))
                If _rowHeights(_columnIndex) = 0 Then
                    FocusControl(GetDataTextBox(Me))
                    Exit Sub
                End If
                _columnWidths(_columnIndex) = _rowHeights(_columnIndex + _clickCount)
                ' _zoomFactor accumulates the total cost over all lots, starting with the first
                ' lot's fixed charge.
                _zoomFactor = _dragStartY
                ' The value for a period at offset n is demand × n × (n + 1). At a lot start n is
                ' 0, so this is always 0.
                _dragOffsetY = _rowHeights(_columnIndex + _clickCount) * _clickCount * (_clickCount + 1)
                _costValues(_columnIndex + _clickCount - 1) = _dragOffsetY
                _holdingCostSeries(_columnIndex + _clickCount - 1) = Double.NaN
                AddGridItem(GetFirstList(Me), Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_rowHeights(_columnIndex), CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_dragOffsetY, CreateLookupValue(5492)))
                AddGridItem(GetSecondList(Me), ResourceKeys.CellText.PeriodLabel & CreateLookupValue(2248) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(19306) & ResourceKeys.CellText.ThroughPeriodLabel & CreateLookupValue(2248) & Format(_columnIndex + _clickCount, CreateLookupValue(2254)))
                AddGridItem(GetSecondList(Me), CreateLookupValue(276868) & Format(_dragOffsetY, CreateLookupValue(2254)))
                _lastIndex = 0
                SetControlEnabled(GetFirstTextBox(Me), False)
                SetControlEnabled(GetThirdTextBox(Me), False)
            Else
                ' This row is added before the increment, so the +1 shows the period about to be
                ' added.
                AddGridItem(GetSecondList(Me), ResourceKeys.CellText.PeriodLabel & CreateLookupValue(2248) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(19306) & ResourceKeys.CellText.ThroughPeriodLabel & CreateLookupValue(2248) & Format(_columnIndex + _clickCount + 1, CreateLookupValue(2254)))
                _clickCount = _clickCount + 1
                ' The limit uses the absolute period, not the offset.
                If _columnIndex + _clickCount >= 100 Then
                    MsgBox(ResourceKeys.CellText.TooManyPeriodsMessage & CreateLookupValue(28152), MsgBoxStyle.Critical, GetFormText(Me))
                    Exit Sub
                End If
                _rowHeights(_columnIndex + _clickCount) = CSng(GetTextBoxText(GetDataTextBox(Me)))
                ' Example: demand 20 at offset 1 gives 20×1×2 = 40, which is within a threshold of
                ' 100. Demand 30 at offset 2 gives 30×2×3 = 180 and starts a new lot.
                _dragOffsetY = _rowHeights(_columnIndex + _clickCount) * _clickCount * (_clickCount + 1)
                _costValues(_columnIndex + _clickCount - 1) = _dragOffsetY
                _holdingCostSeries(_columnIndex + _clickCount - 1) = Double.NaN
                detail = CreateLookupValue(276868) & GetTextBoxText(GetDataTextBox(Me)) & CreateLookupValue(5354) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5354) & Format(_clickCount + 1, CreateLookupValue(2254)) & CreateLookupValue(44742) & Format(_dragOffsetY, CreateLookupValue(5492))
                If _dragOffsetY <= _unitCost Then
                    _columnWidths(_columnIndex) = _columnWidths(_columnIndex) + _rowHeights(_columnIndex + _clickCount)
                    ' The carrying charge of an added period is _dragStartX × demand × offset.
                    _zoomFactor = _zoomFactor + _dragStartX * _rowHeights(_columnIndex + _clickCount) * _clickCount
                    AddGridItem(GetSecondList(Me), detail)
                    AddGridItem(GetFirstList(Me), Format(_columnIndex + _clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_rowHeights(_columnIndex + _clickCount), CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_dragOffsetY, CreateLookupValue(5492)))
                Else
                    AddGridItem(GetFirstList(Me), ResourceKeys.CellText.LotText & CreateLookupValue(2248) & ResourceKeys.CellText.OrderText & CreateLookupValue(2248) & ResourceKeys.CellText.QuantityText & CreateLookupValue(2248) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(276846) & Format(_columnWidths(_columnIndex), CreateLookupValue(2254)))
                    range = GetGridCellRange(GetFirstList(Me), GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 3, GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 3)
                    SetCellStyleForeColor(range.StyleNew, GetBlueColor())
                    SetCellStyleBackColor(range.StyleNew, GetLightBlue())
                    range = GetGridCellRange(GetFirstList(Me), GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 0, GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 0)
                    SetCellStyleTextAlign(range.StyleNew, TextAlignEnum.LeftCenter)
                    AddGridItem(GetSecondList(Me), detail)
                    AddGridItem(GetSecondList(Me), ResourceKeys.CellText.ResultHeaderText & CreateLookupValue(276860))
                    range = GetGridCellRange(GetSecondList(Me), GetRowCount(GetGridRows2(GetSecondList(Me))) - 1, 0, GetRowCount(GetGridRows2(GetSecondList(Me))) - 1, 0)
                    SetCellStyleForeColor(range.StyleNew, GetWhiteColor())
                    SetCellStyleBackColor(range.StyleNew, GetOrangeRedColor())
                    ' The rejected period starts the new lot at offset 0. The fixed charge is
                    ' added to the total, and the value recomputed below is 0 because the offset
                    ' is 0.
                    _columnIndex = _columnIndex + _clickCount
                    _clickCount = 0
                    _columnWidths(_columnIndex) = 0
                    _zoomFactor = _zoomFactor + _dragStartY
                    _dragOffsetY = _rowHeights(_columnIndex + _clickCount) * _clickCount * (_clickCount + 1)
                    _columnWidths(_columnIndex) = _rowHeights(_columnIndex)
                    ' Index _columnIndex - 1 is the new lot's first period, which is the one just
                    ' rejected. Its rejected value moves to the goal series, and its cost slot
                    ' becomes 0.
                    _holdingCostSeries(_columnIndex + _clickCount - 1) = _costValues(_columnIndex + _clickCount - 1)
                    _costValues(_columnIndex + _clickCount - 1) = _dragOffsetY
                    _visiblePoints = _columnIndex
                    AddGridItem(GetFirstList(Me), Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_rowHeights(_columnIndex), CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_dragOffsetY, CreateLookupValue(5492)))
                End If
            End If
            SetLabelText(GetPeriodLabel(Me), ResourceKeys.CellText.CurrentPeriodText & CreateLookupValue(276646) & Format(_columnIndex + _clickCount + 1, CreateLookupValue(2254)) & CreateLookupValue(2656))
            ' Absolute index of the last entered period, which sizes the chart arrays below.
            periodCount = _columnIndex + _clickCount
        End If

        If IsToolStripMenuItemChecked(GetSlidingLotSizeMenuItem(Me)) Then
            SetChartTitleContent(GetFlexChartHeader(GetChartView(Me)), ResourceKeys.CellText.DemandLabel & CreateLookupValue(2248) & ResourceKeys.CellText.MethodLabel & CreateLookupValue(2248) & ResourceKeys.CellText.LotSizeLabel & CreateLookupValue(276576) & ResourceKeys.CellText.ChartSubtitle)
            ' First accepted demand. The value compared here is total lot cost divided by total
            ' lot quantity, not by the number of periods.
            If _lastIndex = -1 Then
                _columnIndex = 1
                _clickCount = _columnIndex
                _rowHeights(_clickCount) = CSng(GetTextBoxText(GetDataTextBox(Me)))
                ' Only an exact zero is caught, which keeps the division on the next lines away
                ' from a zero divisor.
                If _rowHeights(_clickCount) = 0 Then
                    FocusControl(GetDataTextBox(Me))
                    Exit Sub
                End If
                _columnWidths(_columnIndex) = _rowHeights(_clickCount)
                ' Example: fixed charge 100 and demand 50 give 100/50 = 2 per unit.
                _dragOffsetX = _dragStartY / _columnWidths(_columnIndex)
                _unitCost = _dragOffsetX
                _costValues(_clickCount - 1) = _dragOffsetX
                _holdingCostSeries(_clickCount - 1) = Double.NaN
                _setupCost = _unitCost
                ' _zoomFactor is reset to the fixed charge here, unlike in the first block of the
                ' Silver-Meal branch.
                _zoomFactor = _dragStartY
                AddGridItem(GetFirstList(Me), Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_rowHeights(_columnIndex), CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_dragOffsetX, CreateLookupValue(31726)))
                AddGridItem(GetSecondList(Me), ResourceKeys.CellText.PeriodLabel & CreateLookupValue(2248) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(19306) & ResourceKeys.CellText.ThroughPeriodLabel & CreateLookupValue(2248) & Format(_clickCount, CreateLookupValue(2254)))
                detail = CreateLookupValue(54468) & GetTextBoxText(GetThirdTextBox(Me)) & CreateLookupValue(57710) & Format(_columnWidths(_columnIndex), CreateLookupValue(2254)) & CreateLookupValue(19244) & Format(_dragOffsetX, CreateLookupValue(5492))
                AddGridItem(GetSecondList(Me), CreateLookupValue(50830) & ResourceKeys.CellText.CostText & CreateLookupValue(178328) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5734) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5690) & detail)
                _scrollMaximum = _dragStartY
                _lastIndex = 0
                SetControlEnabled(GetFirstTextBox(Me), False)
                SetControlEnabled(GetThirdTextBox(Me), False)
            Else
                _clickCount = _clickCount + 1
                If _clickCount >= 100 Then
                    MsgBox(ResourceKeys.CellText.TooManyPeriodsMessage & CreateLookupValue(28152), MsgBoxStyle.Critical, GetFormText(Me))
                    Exit Sub
                End If
                _rowHeights(_clickCount) = CSng(GetTextBoxText(GetDataTextBox(Me)))
                ' A zero or negative demand only adds a row showing the previous cost. The lot
                ' quantity, running total and cost arrays are left unchanged, and no lot break can
                ' happen.
                If _rowHeights(_clickCount) <= 0 Then
                    AddGridItem(GetFirstList(Me), Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(275446) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_dragOffsetX, CreateLookupValue(31726)))
                Else
                    _rowHeights(_clickCount) = CSng(GetTextBoxText(GetDataTextBox(Me)))
                    ' The divisor adds this period's demand to a lot quantity that does not yet
                    ' include it. Example with fixed charge 100, _dragStartX 1 and demands 50 then
                    ' 30: the total becomes 100 + 1×1×30 = 130, and 130/80 = 1.625 per unit.
                    _scrollMaximum = _scrollMaximum + (_clickCount - _columnIndex) * _dragStartX * _rowHeights(_clickCount)
                    _dragOffsetX = _scrollMaximum / (_columnWidths(_columnIndex) + _rowHeights(_clickCount))
                    _costValues(_clickCount - 1) = _dragOffsetX
                    _holdingCostSeries(_clickCount - 1) = Double.NaN
                    detail = CreateLookupValue(54468) & GetTextBoxText(GetThirdTextBox(Me))
                    For period = _columnIndex + 1 To _clickCount
                        detail = detail & CreateLookupValue(118328) & GetTextBoxText(GetFirstTextBox(Me)) & CreateLookupValue(5354) & Format(period - _columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5354) & Format(_rowHeights(period), CreateLookupValue(2254))
                    Next
                    detail = detail & CreateLookupValue(57710) & Format(_columnWidths(_columnIndex) + _rowHeights(_clickCount), CreateLookupValue(2254)) & CreateLookupValue(44742) & Format(_dragOffsetX, CreateLookupValue(31726))
                    AddGridItem(GetSecondList(Me), ResourceKeys.CellText.PeriodLabel & CreateLookupValue(2248) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(19306) & ResourceKeys.CellText.ThroughPeriodLabel & CreateLookupValue(2248) & Format(_clickCount, CreateLookupValue(2254)))
                    detail = CreateLookupValue(50830) & ResourceKeys.CellText.CostText & CreateLookupValue(178328) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5734) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5690) & detail
                    ' Strict comparison: a tie starts a new lot, whereas the Silver-Meal branch
                    ' keeps ties in the current lot. In the example, 1.625 < 2 extends the lot to
                    ' 80.
                    If _dragOffsetX < _unitCost Then
                        _columnWidths(_columnIndex) = _columnWidths(_columnIndex) + _rowHeights(_clickCount)
                        ' Only extended periods add their carrying charge to the total. A new lot
                        ' adds its fixed charge below instead.
                        _zoomFactor = _zoomFactor + (_clickCount - _columnIndex) * _dragStartX * _rowHeights(_clickCount)
                        _unitCost = _dragOffsetX
                        AddGridItem(GetSecondList(Me), detail)
                        AddGridItem(GetFirstList(Me), Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_rowHeights(_clickCount), CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_dragOffsetX, CreateLookupValue(31726)))
                    Else
                        AddGridItem(GetFirstList(Me), ResourceKeys.CellText.LotText & CreateLookupValue(2248) & ResourceKeys.CellText.OrderText & CreateLookupValue(2248) & ResourceKeys.CellText.QuantityText & CreateLookupValue(2248) & Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(276846) & Format(_columnWidths(_columnIndex), CreateLookupValue(2254)))
                        AddGridItem(GetSecondList(Me), detail)
                        range = GetGridCellRange(GetFirstList(Me), GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 3, GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 3)
                        SetCellStyleForeColor(range.StyleNew, GetBlueColor())
                        SetCellStyleBackColor(range.StyleNew, GetLightBlue())
                        range = GetGridCellRange(GetFirstList(Me), GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 0, GetRowCount(GetGridRows2(GetFirstList(Me))) - 1, 0)
                        SetCellStyleTextAlign(range.StyleNew, TextAlignEnum.LeftCenter)
                        AddGridItem(GetSecondList(Me), ResourceKeys.CellText.ResultHeaderText & CreateLookupValue(276860))
                        range = GetGridCellRange(GetSecondList(Me), GetRowCount(GetGridRows2(GetSecondList(Me))) - 1, 0, GetRowCount(GetGridRows2(GetSecondList(Me))) - 1, 0)
                        SetCellStyleForeColor(range.StyleNew, GetWhiteColor())
                        SetCellStyleBackColor(range.StyleNew, GetOrangeRedColor())
                        ' The rejected period starts the new lot. Its demand is known to be
                        ' positive here, so the division two lines down cannot divide by zero.
                        _columnIndex = _clickCount
                        _scrollMaximum = 0
                        _columnWidths(_columnIndex) = 0
                        _columnWidths(_columnIndex) = _rowHeights(_clickCount)
                        _zoomFactor = _zoomFactor + _dragStartY
                        _dragOffsetX = _dragStartY / _columnWidths(_columnIndex)
                        _holdingCostSeries(_clickCount - 1) = _costValues(_clickCount - 1)
                        _costValues(_clickCount - 1) = _dragOffsetX
                        _unitCost = _dragOffsetX
                        ' _setupCost is set to the new lot's first cost per unit, in the same way
                        ' as at the first entry.
                        _setupCost = _unitCost
                        AddGridItem(GetFirstList(Me), Format(_columnIndex, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_rowHeights(_columnIndex), CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_clickCount, CreateLookupValue(2254)) & CreateLookupValue(5522) & Format(_dragOffsetX, CreateLookupValue(31726)))
                        _scrollMaximum = _dragStartY
                    End If
                End If
            End If
            SetLabelText(GetPeriodLabel(Me), ResourceKeys.CellText.CurrentPeriodText & CreateLookupValue(276646) & Format(_clickCount + 1, CreateLookupValue(2254)) & CreateLookupValue(2656))
            periodCount = _clickCount
        End If

        ' Scrolls the first grid to its last row and readies the demand box so the next value can
        ' be typed straight over the old one.
        SetGridTopRow(GetFirstList(Me), GetRowCount(GetGridRows2(GetFirstList(Me))) - 1)
        SelectAllText(GetDataTextBox(Me))
        FocusControl(GetDataTextBox(Me))

        ' Any exception while building the chart is swallowed silently. The grids and fields
        ' already updated stay as they are, and the column resize after this block still runs.
        Try
            Dim chart As C1.Win.Chart.FlexChart = CType(GetChartView(Me), C1.Win.Chart.FlexChart)
            ' Starting far below any real value lets the first period always set the maximum. Both
            ' maximums later size the axes.
            Dim maxLot As Double = -9999
            Dim maxCost As Double = -9999
            BeginChartUpdate(chart)
            ClearChartSeries(chart.Series)
            ' Arrays are sized by periodCount, so periods entered after a lot break are all
            ' plotted. With periodCount 0 these arrays are empty.
            Dim xValues(periodCount - 1) As Double
            Dim demandValues(periodCount - 1) As Double
            Dim lotSeries As Object = New C1.Win.Chart.Series()
            Dim lotValues(periodCount - 1) As Double
            Dim demandSeries As Object
            Dim costSeries As Object
            Dim goalSeries As C1.Win.Chart.Series
            Dim callArgs As Object()
            Dim copyBack As Boolean()

            For period = 1 To periodCount
                xValues(period - 1) = period
                ' Only lot-start periods are written to _columnWidths by this method, so the lot
                ' columns appear at those periods.
                lotValues(period - 1) = _columnWidths(period)
                If _columnWidths(period) > maxLot Then
                    maxLot = _columnWidths(period)
                End If
            Next
            LateSetMember(lotSeries, Nothing, CreateLookupValue(50940), New Object() {C1.Chart.ChartType.Column}, Nothing, Nothing)
            callArgs = New Object() {xValues, lotValues}
            copyBack = New Boolean() {True, True}
            ' The arrays are passed through a late-bound call as by-reference arguments. The
            ' copy-back flags decide whether each local is replaced by the array the call
            ' returned.
            LateCallMember(lotSeries, Nothing, CreateLookupValue(50962), callArgs, Nothing, Nothing, copyBack, True)
            If copyBack(0) Then xValues = CType(callArgs(0), Double())
            If copyBack(1) Then lotValues = CType(callArgs(1), Double())
            LateSetMemberComplex(LateGetMember(lotSeries, Nothing, CreateLookupValue(50980), New Object() {}, Nothing, Nothing, Nothing), Nothing, CreateLookupValue(50994), New Object() {GetLightBlue()}, Nothing, Nothing, False, True)
            LateSetMember(lotSeries, Nothing, CreateLookupValue(51016), New Object() {ResourceKeys.CellText.LotSizeLabel}, Nothing, Nothing)
            chart.Series.Add(CType(lotSeries, C1.Win.Chart.Series))

            demandSeries = New C1.Win.Chart.Series()
            For period = 1 To periodCount
                xValues(period - 1) = period
                demandValues(period - 1) = _rowHeights(period)
            Next
            LateSetMember(demandSeries, Nothing, CreateLookupValue(50940), New Object() {C1.Chart.ChartType.Column}, Nothing, Nothing)
            callArgs = New Object() {xValues, demandValues}
            copyBack = New Boolean() {True, True}
            LateCallMember(demandSeries, Nothing, CreateLookupValue(50962), callArgs, Nothing, Nothing, copyBack, True)
            If copyBack(0) Then xValues = CType(callArgs(0), Double())
            If copyBack(1) Then demandValues = CType(callArgs(1), Double())
            LateSetMemberComplex(LateGetMember(demandSeries, Nothing, CreateLookupValue(50980), New Object() {}, Nothing, Nothing, Nothing), Nothing, CreateLookupValue(50994), New Object() {GetOrangeRedColor()}, Nothing, Nothing, False, True)
            LateSetMember(demandSeries, Nothing, CreateLookupValue(51016), New Object() {ResourceKeys.CellText.DemandLabel}, Nothing, Nothing)
            chart.Series.Add(CType(demandSeries, C1.Win.Chart.Series))

            ' Comparisons against NaN are always false, so gap entries in either array never
            ' become the maximum.
            For period = 1 To periodCount
                If _costValues(period - 1) > maxCost Then
                    maxCost = _costValues(period - 1)
                End If
                If _holdingCostSeries(period - 1) > maxCost Then
                    maxCost = _holdingCostSeries(period - 1)
                End If
            Next

            costSeries = New C1.Win.Chart.Series()
            If IsToolStripMenuItemChecked(GetGroffMenuItem(Me)) Then
                LateSetMember(costSeries, Nothing, CreateLookupValue(252772), New Object() {ResourceKeys.CellText.GroffLabel & CreateLookupValue(276876)}, Nothing, Nothing)
            Else
                LateSetMember(costSeries, Nothing, CreateLookupValue(51016), New Object() {ResourceKeys.CellText.CostLabel}, Nothing, Nothing)
            End If
            ' The whole _costValues field is passed and may be replaced by the copied-back array,
            ' so the field itself can be reassigned here.
            callArgs = New Object() {xValues, _costValues}
            copyBack = New Boolean() {True, True}
            LateCallMember(costSeries, Nothing, CreateLookupValue(276884), callArgs, Nothing, Nothing, copyBack, True)
            If copyBack(0) Then xValues = CType(callArgs(0), Double())
            If copyBack(1) Then _costValues = CType(callArgs(1), Double())
            LateSetMember(costSeries, Nothing, CreateLookupValue(50940), New Object() {C1.Chart.ChartType.Line}, Nothing, Nothing)
            ' The cost line gets its own new axis, kept at the left with a minimum of 0. That
            ' keeps costs from sharing the quantity scale.
            LateSetMember(costSeries, Nothing, CreateLookupValue(276902), New Object() {New C1.Win.Chart.Axis()}, Nothing, Nothing)
            LateSetMemberComplex(LateGetMember(costSeries, Nothing, CreateLookupValue(50980), New Object() {}, Nothing, Nothing, Nothing), Nothing, CreateLookupValue(72102), New Object() {GetBlackColor()}, Nothing, Nothing, False, True)
            LateSetMemberComplex(LateGetMember(costSeries, Nothing, CreateLookupValue(276916), New Object() {}, Nothing, Nothing, Nothing), Nothing, CreateLookupValue(50994), New Object() {LightGreenColor()}, Nothing, Nothing, False, True)
            LateSetMember(costSeries, Nothing, CreateLookupValue(276942), New Object() {10}, Nothing, Nothing)
            LateSetMemberComplex(LateGetMember(costSeries, Nothing, CreateLookupValue(98994), New Object() {}, Nothing, Nothing, Nothing), Nothing, CreateLookupValue(276966), New Object() {3}, Nothing, Nothing, False, True)
            Dim costAxis As Object = LateGetMember(costSeries, Nothing, CreateLookupValue(276902), New Object() {}, Nothing, Nothing, Nothing)
            LateSetMemberComplex(costAxis, Nothing, CreateLookupValue(276992), New Object() {ResourceKeys.CellText.CostLabel & CreateLookupValue(19298) & ResourceKeys.CellText.PerPeriodLabel & CreateLookupValue(5740)}, Nothing, Nothing, False, True)
            LateSetMemberComplex(costAxis, Nothing, CreateLookupValue(98538), New Object() {C1.Chart.Position.Left}, Nothing, Nothing, False, True)
            LateSetMemberComplex(costAxis, Nothing, CreateLookupValue(277006), New Object() {0}, Nothing, Nothing, False, True)
            ' Adds 5% headroom and rounds up. For example, a maximum cost of about 106.7 becomes
            ' 112.0 and then 113.
            If periodCount > 0 And maxCost > 0 Then
                LateSetMemberComplex(costAxis, Nothing, CreateLookupValue(235524), New Object() {GetCeiling(maxCost * 1.05)}, Nothing, Nothing, False, True)
            End If
            chart.Series.Add(CType(costSeries, C1.Win.Chart.Series))

            Dim limitSeries As Object
            Dim limitX As Double()
            Dim limitY As Double()
            Dim lastCostSeries As Object
            Dim lastCostX As Double()
            Dim lastCostY As Double()
            ' For the Groff method, a two-point horizontal line at the threshold spans the first
            ' to last period on the cost axis.
            If IsToolStripMenuItemChecked(GetGroffMenuItem(Me)) Then
                limitSeries = New C1.Win.Chart.Series()
                limitX = New Double(1) {}
                limitY = New Double(1) {}
                limitX(0) = xValues(0)
                ' The first and last indices both come from periodCount, so with no entered
                ' periods this index is invalid and the outer Try abandons the chart.
                limitX(1) = xValues(periodCount - 1)
                limitY(0) = _unitCost
                limitY(1) = _unitCost
                LateSetMember(limitSeries, Nothing, CreateLookupValue(50940), New Object() {C1.Chart.ChartType.Scatter}, Nothing, Nothing)
                LateSetMember(limitSeries, Nothing, CreateLookupValue(276902), New Object() {LateGetMember(costSeries, Nothing, CreateLookupValue(277016), New Object() {}, Nothing, Nothing, Nothing)}, Nothing, Nothing)
                callArgs = New Object() {limitX, limitY}
                copyBack = New Boolean() {True, True}
                LateCallMember(limitSeries, Nothing, CreateLookupValue(276884), callArgs, Nothing, Nothing, copyBack, True)
                If copyBack(0) Then limitX = CType(callArgs(0), Double())
                If copyBack(1) Then limitY = CType(callArgs(1), Double())
                LateSetMemberComplex(LateGetMember(limitSeries, Nothing, CreateLookupValue(50980), New Object() {}, Nothing, Nothing, Nothing), Nothing, CreateLookupValue(72102), New Object() {GetCornflowerBlueColor()}, Nothing, Nothing, False, True)
                LateSetMemberComplex(LateGetMember(limitSeries, Nothing, CreateLookupValue(98994), New Object() {}, Nothing, Nothing, Nothing), Nothing, CreateLookupValue(276966), New Object() {3}, Nothing, Nothing, False, True)
                chart.Series.Add(CType(limitSeries, C1.Win.Chart.Series))
            ElseIf periodCount > 1 AndAlso _holdingCostSeries(periodCount - 1) > 0 Then
                lastCostSeries = New C1.Win.Chart.Series()
                lastCostX = New Double(1) {}
                lastCostY = New Double(1) {}
                lastCostX(0) = xValues(periodCount - 2)
                lastCostX(1) = xValues(periodCount - 1)
                lastCostY(0) = _costValues(periodCount - 2)
                lastCostY(1) = _holdingCostSeries(periodCount - 1)
                LateSetMember(lastCostSeries, Nothing, CreateLookupValue(50940), New Object() {C1.Chart.ChartType.Scatter}, Nothing, Nothing)
                LateSetMember(lastCostSeries, Nothing, CreateLookupValue(276902), New Object() {LateGetMember(costSeries, Nothing, CreateLookupValue(277016), New Object() {}, Nothing, Nothing, Nothing)}, Nothing, Nothing)
                callArgs = New Object() {lastCostX, lastCostY}
                copyBack = New Boolean() {True, True}
                LateCallMember(lastCostSeries, Nothing, CreateLookupValue(276884), callArgs, Nothing, Nothing, copyBack, True)
                If copyBack(0) Then lastCostX = CType(callArgs(0), Double())
                If copyBack(1) Then lastCostY = CType(callArgs(1), Double())
                LateSetMemberComplex(LateGetMember(lastCostSeries, Nothing, CreateLookupValue(50980), New Object() {}, Nothing, Nothing, Nothing), Nothing, CreateLookupValue(72102), New Object() {GetHighlightColor()}, Nothing, Nothing, False, True)
                LateSetMemberComplex(LateGetMember(lastCostSeries, Nothing, CreateLookupValue(98994), New Object() {}, Nothing, Nothing, Nothing), Nothing, CreateLookupValue(276966), New Object() {3}, Nothing, Nothing, False, True)
                chart.Series.Add(CType(lastCostSeries, C1.Win.Chart.Series))
            End If

            ' The goal series plots _holdingCostSeries, where NaN leaves gaps, so only the periods
            ' that broke a lot show a marker.
            goalSeries = New C1.Win.Chart.Series()
            If IsToolStripMenuItemChecked(GetGroffMenuItem(Me)) Then
                SetSeriesName(goalSeries, ResourceKeys.CellText.GroffLabel & CreateLookupValue(276876))
            Else
                SetSeriesName(goalSeries, ResourceKeys.CellText.CostLabel & CreateLookupValue(19298) & ResourceKeys.CellText.MinimumLabel & CreateLookupValue(5740))
            End If
            SetSeriesData(goalSeries, xValues, New Double()() {_holdingCostSeries})
            goalSeries.ChartType = C1.Chart.ChartType.Line
            SetSeriesAxisY(goalSeries, CType(LateGetMember(costSeries, Nothing, CreateLookupValue(277016), New Object() {}, Nothing, Nothing, Nothing), C1.Win.Chart.Axis))
            SetStrokeColor(GetSeriesStyle(goalSeries), GetBlackColor())
            SetChartStyleFillColor(GetSeriesSymbolStyle(goalSeries), GetHighlightColor())
            SetSeriesBaseSymbolSize(goalSeries, 10)
            SetStrokeWidth(GetSeriesStyle(goalSeries), 3.0F)
            chart.Series.Add(goalSeries)

            SetDataLabelPosition(GetDataLabel(GetChartView(Me)), C1.Chart.LabelPosition.Bottom)
            SetDataLabelConnectingLine(GetDataLabel(GetChartView(Me)), False)
            SetDataLabelContent(GetDataLabel(GetChartView(Me)), CreateLookupValue(277030))
            SetDataLabelOffset(GetDataLabel(GetChartView(Me)), 10)
            Try
                ' _barCenter is set only with more than one period. It becomes the last period
                ' when that period just closed a lot, and 0 otherwise. With fewer periods it keeps
                ' its previous value.
                If periodCount > 1 Then
                    If _holdingCostSeries(periodCount - 1) > 0 Then
                        _barCenter = periodCount
                    Else
                        _barCenter = 0
                    End If
                End If
            Catch ex As Exception
            End Try

            SetControlContextMenuStrip(chart, GetSecondContextMenu(Me))
            SetMargin(chart, New Padding(50))
            SetLegendPosition(GetLegend(chart), C1.Chart.Position.Right)
            Dim axisX As Object = GetAxisX(chart)
            SetAxisTitle(axisX, ResourceKeys.CellText.PeriodAxisTitle)
            SetAxisFormat(axisX, CreateLookupValue(2254))
            SetAxisLine(axisX, True)
            SetAxisMajorGrid(axisX, False)
            ' A major unit of 1 puts a tick on every whole period number.
            SetAxisMajorUnit(axisX, 1.0)
            Dim axisY As Object = GetAxisY(chart)
            SetAxisTitle(axisY, ResourceKeys.CellText.QuantityAxisTitle)
            SetAxisFormat(axisY, CreateLookupValue(6572))
            SetAxisLine(axisY, True)
            SetAxisMajorGrid(axisY, False)
            SetAxisMajorTickMarks(axisY, C1.Chart.TickMark.Outside)
            SetAxisLabelAlignment(axisY, C1.Chart.AxisLabelAlignment.Center)
            ' Same 5% headroom as the cost axis. For example, a largest lot of 80 gives 84.
            SetAxisMax(axisY, GetCeiling(maxLot * 1.05))
            EndChartUpdate(chart)
            chart = Nothing
        Catch ex As Exception
        End Try
        ' Runs even when chart building failed, but not after any of the early Exit Sub paths
        ' above.
        ResizeGridColumns(Nothing, Nothing)
    End Sub
#End Region
End Class
End Namespace
