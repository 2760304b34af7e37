' Builds a Gantt view from _grid in which each index 1.._maxAllowedValue gets its own row of bars,
' while an extra row shows a step curve of how many items overlap in time. Chart defaults and tick
' steps are set from the scaled _lineWidth and the resources are created. Sixteen blocks of _grid
' rows are then turned into operations, and each item's start and end events are appended to
' _chartValues. The events are sorted by time and summed into resrow, which goes to the extra
' resource with a capacity of 1. Per-operation values, the event list, the last id, the peak
' overlap and a curve outline stay in fields.
Namespace PMT
Partial Public Class Mehrlos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' dblFakt scales the time axis: _lineWidth is overwritten with 3.2 × its value on entry ×
    ''' dblFakt, so a second call scales the already-scaled value again. For example, _lineWidth 10
    ''' with dblFakt 1 becomes 32.
    ''' </summary>
    Public Sub BildIsoliert(ByVal dblFakt As Double)

        Dim intI As Integer
        Dim intK As Integer
        Dim ufakt As Double
        Dim res As Resource
        Dim OT As GanttProperties.OperationType
        Dim ProjGantt As POMGantt
        Dim maxdate As Single
        Dim Gantt As POMGantt
        Dim block As Integer
        ' resarray holds event times as Single and aufarray the _chartValues column each time came
        ' from. resrow is the load table handed to the extra resource, with row 0 holding times
        ' and row 1 the running overlap count.
        Dim resarray() As Single
        Dim aufarray() As Integer
        Dim resrow(,) As Double
        Dim tupamax As Tuple(Of Single, Single)
        Dim gridRow As Integer
        Dim r As Integer                                                ' aktuelle Zeile in resourceloads
        Dim op As Operation

        ResetGantt(GetGanttChart(Me))
        RefreshGantt(GetGanttChart(Me))
        _lineWidth = CSng(3.2 * _lineWidth * dblFakt)
        ' ufakt stays 1, so every "* ufakt" below leaves the _grid values unchanged. The
        ' block-inclusion tests further down compare raw _grid values with _lineWidth whatever
        ' ufakt holds.
        ufakt = 1

        ProjGantt = CType(GetGanttChart(Me), POMGantt)
        ' Both tick steps use hour units and the same date format object, and the actual step
        ' sizes are chosen after the axis length is known.
        SetTickLabelShift(GetMajorTickStep(GetGanttChart2(ProjGantt.Defaults)), 99999)
        SetTickLabelShift(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults)), 0.5F)
        SetOperationShadowWidth(GetGanttOperation(ProjGantt.Defaults), 0)
        SetChartUnits(GetGanttChart2(ProjGantt.Defaults), GanttProperties.DateUnits.Hours)
        SetTickDateFormat(GetMajorTickStep(GetGanttChart2(ProjGantt.Defaults)), GetResourceObject(21776))
        SetTickDateFormat(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults)), GetResourceObject(21776))
        SetChartTickLabelSpacing(GetGanttChart2(ProjGantt.Defaults), 5)
        SetChartCaptionX(GetGanttChart2(ProjGantt.Defaults), Localization.SharedState.ChartCaptionX)
        SetChartAreaBrush(GetGanttChart2(ProjGantt.Defaults), GetWhiteBrush())
        SetChartCaptionY(GetGanttChart2(ProjGantt.Defaults), Localization.SharedState.ChartCaptionY)
        SetChartArrowWidth(GetGanttChart2(ProjGantt.Defaults), 10)
        SetChartSpacing(GetGanttChart2(ProjGantt.Defaults), 4)
        ' Odd periods use the brush from FlexGridHelpers.Context and even periods use white; the
        ' CType fails at run time if Context is not a SolidBrush.
        SetChartOddPeriodBrush(GetGanttChart2(ProjGantt.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
        SetChartEvenPeriodBrush(GetGanttChart2(ProjGantt.Defaults), CType(GetWhiteBrush(), SolidBrush))
        SetResourceCapacityPen(GetGanttResource(ProjGantt.Defaults), GetYellowGreenPen())
        SetResourceLoadPen(GetGanttResource(ProjGantt.Defaults), GetRedPen())
        SetResourceLoadFormat(GetGanttResource(ProjGantt.Defaults), GetResourceObject(2254))
        SetResourceLoadBrush(GetGanttResource(ProjGantt.Defaults), GetRedBrush())
        SetResourceInvalidLoadPen(GetGanttResource(ProjGantt.Defaults), GetRedPen())
        SetResourceInvalidLoadBrush(GetGanttResource(ProjGantt.Defaults), GetRedBrush())
        ' Caption and label fonts copy family, style and unit from the control's font but use
        ' fixed sizes: 10 for the axis captions, 9 for tick and Y labels.
        SetChartCaptionFontX(GetGanttChart2(ProjGantt.Defaults), New Font(CStr(GetFontName(GetControlFont(ProjGantt))), 10, GetFontStyle(GetControlFont(ProjGantt)), GetFontUnit(GetControlFont(ProjGantt))))
        SetChartCaptionFontY(GetGanttChart2(ProjGantt.Defaults), New Font(CStr(GetFontName(GetControlFont(ProjGantt))), 10, GetFontStyle(GetControlFont(ProjGantt)), GetFontUnit(GetControlFont(ProjGantt))))
        SetTickStepLabelFont(GetMajorTickStep(GetGanttChart2(ProjGantt.Defaults)), New Font(CStr(GetFontName(GetControlFont(ProjGantt))), 9, GetFontStyle(GetControlFont(ProjGantt)), GetFontUnit(GetControlFont(ProjGantt))))
        SetTickStepLabelFont(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults)), New Font(CStr(GetFontName(GetControlFont(ProjGantt))), 9, GetFontStyle(GetControlFont(ProjGantt)), GetFontUnit(GetControlFont(ProjGantt))))
        SetChartLabelFontY(GetGanttChart2(ProjGantt.Defaults), New Font(CStr(GetFontName(GetControlFont(ProjGantt))), 9, GetFontStyle(GetControlFont(ProjGantt)), GetFontUnit(GetControlFont(ProjGantt))))

        ' With colours on, only the default operation fill changes to blue. Without colours, fills
        ' go white, the period and area brushes are set again, and the minor grid pen is set to
        ' width 0.1 with a Nothing colour.
        If Geometry.UiDefaults.UseColors Then
            CType(GetOperationFillColors(GetGanttOperation(ProjGantt.Defaults)), Color())(0) = GetBlueColor()
            CType(GetOperationFillColors(GetGanttOperation(ProjGantt.Defaults)), Color())(1) = GetBlueColor()
        Else
            CType(GetOperationFillColors(GetGanttOperation(ProjGantt.Defaults)), Color())(0) = GetWhiteColor()
            CType(GetOperationFillColors(GetGanttOperation(ProjGantt.Defaults)), Color())(1) = GetWhiteColor()
            SetChartEvenPeriodBrush(GetGanttChart2(ProjGantt.Defaults), CType(GetWhiteBrush(), SolidBrush))
            SetChartOddPeriodBrush(GetGanttChart2(ProjGantt.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
            SetChartAreaBrush(GetGanttChart2(ProjGantt.Defaults), GetWhiteBrush())
            SetPenWidth(GetTickStepGridPen(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults))), 0.1F)
            SetPenColor(GetTickStepGridPen(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults))), Nothing)
        End If

        ' The time axis runs from 0 to the scaled _lineWidth.
        SetStartDate(ProjGantt, 0)
        SetTimeSpan(ProjGantt, _lineWidth)
        maxdate = _lineWidth
        ' The tick step depends on the span: a span of 32 lands in the "<= 50" branch and gets
        ' steps of 5, while 0.8 gets 0.1 major and 0.01 minor. Above 1 the major and minor steps
        ' are equal.
        If maxdate <= 1 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(ProjGantt.Defaults)), 0.1F)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults)), 0.01F)
        ElseIf maxdate <= 20 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(ProjGantt.Defaults)), 1)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults)), 1)
        ElseIf maxdate <= 50 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(ProjGantt.Defaults)), 5)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults)), 5)
        ElseIf maxdate < 100 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(ProjGantt.Defaults)), 10)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults)), 10)
        ElseIf maxdate < 200 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(ProjGantt.Defaults)), 10)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults)), 10)
        ElseIf maxdate < 500 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(ProjGantt.Defaults)), 20)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults)), 20)
        ElseIf maxdate < 1000 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(ProjGantt.Defaults)), 50)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults)), 50)
        Else
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(ProjGantt.Defaults)), 200)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(ProjGantt.Defaults)), 200)
        End If

        ' One resource per index, named by its number; the operations below refer to these names
        ' through CStr(intK).
        For intI = 1 To _maxAllowedValue
            CreatePomResourceByName(ProjGantt, CStr(intI))
        Next

        ' The extra resource is named _maxAllowedValue + 1 and is later switched to a load view of
        ' the overlap curve. Its relative height is CInt(_maxAllowedValue * 0.3), which is 3 for
        ' 10 indices and 0 for a single index.
        res = CType(CreatePomResourceWithTwoNames(ProjGantt, CStr(_maxAllowedValue + 1), Localization.SharedState.ResourceLoadCaption), Resource)
        SetResourceStyle(res, New GanttProperties.ResourceProperties())
        CType(GetResourceStyle(res), GanttProperties.ResourceProperties).Height.Mode = GanttProperties.HeightModes.Relative
        CType(GetResourceStyle(res), GanttProperties.ResourceProperties).Height.Value = CInt(_maxAllowedValue * 0.3)
        SetResourceLoadFormat(GetResourceStyle(res), GetResourceObject(21776))

        ProjGantt = Nothing

        ' The same chart is fetched again as Gantt and used for all item creation and for the
        ' final refresh.
        Gantt = CType(GetGanttChart(Me), POMGantt)
        ' OT types the optional first bar of an item (columns 1→2), filled with the stroke colour
        ' or gray. The second bar (columns 2→3) instead gets a per-index palette colour.
        OT = CType(CreatePomType(Gantt), GanttProperties.OperationType)
        If Geometry.UiDefaults.UseColors Then
            CType(GetOperationFillColors(OT), Color())(0) = GetDefaultStrokeColor()
            CType(GetOperationFillColors(OT), Color())(1) = GetDefaultStrokeColor()
        Else
            CType(GetOperationFillColors(OT), Color())(0) = GetGrayColor()
            CType(GetOperationFillColors(OT), Color())(1) = GetGrayColor()
        End If
        SetOperationHeight(OT, 1)
        SetOperationShadowWidth(OT, 0)

        ' intI numbers operations, and the ids are passed as strings. _rowCount counts event
        ' columns in _chartValues. _chartValues(1, 0) must be 0 after the clear, because each
        ' appended event adds to the value of the column before it.
        intI = 0
        _rowCount = 0
        ClearArrayRange(_chartValues, 0, GetArrayLength(_chartValues))

        ' Block 0 reads _grid rows 1.._maxAllowedValue. Each item appends exactly one +1 event and
        ' then one -1 event. With a positive mean the +1 is at column 1 and nothing is added at
        ' column 2; otherwise the +1 is at column 2. The -1 is at column 3 in every case. The
        ' stored running value therefore alternates 1, 0, 1, 0, and the load pass further down
        ' relies on that.
        For intK = 1 To _maxAllowedValue
            ' A positive mean adds the OT-typed bar from column 1 to column 2. _columnOrder 1
            ' marks it as a first bar and 0 marks a second bar; _sampleValues and _timeStamps keep
            ' each operation's start and end under its id.
            If _meanValues(intK) > 0 Then
                intI = intI + 1
                CreatePomOperation(Gantt, CStr(intI), CStr(intK), CStr(_maxAllowedValue + 1), GetResourceObject(2248), _grid(intK, 1) * ufakt, _grid(intK, 2) * ufakt, GetOperationTypeId(OT))
                _sampleValues(intI) = _grid(intK, 1) * ufakt
                _timeStamps(intI) = _grid(intK, 2) * ufakt
                _indexList(intI) = intK
                _columnOrder(intI) = 1
                _rowCount = _rowCount + 1
                _chartValues(0, _rowCount) = _grid(intK, 1) * ufakt
                _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
            End If
            ' The id advances for the second bar whether or not a first bar was made. For example,
            ' index 1 with mean 2 takes ids 1 and 2, and index 2 with mean 0 then takes id 3.
            intI = intI + 1
            If _meanValues(intK) <= 0 Then
                _rowCount = _rowCount + 1
                _chartValues(0, _rowCount) = _grid(intK, 2) * ufakt
                _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
            End If
            ' The second bar runs from column 2 to column 3 and takes palette entry intK, so the
            ' palette needs at least _maxAllowedValue + 1 entries.
            op = Gantt.CreateOperation(CStr(intI), CStr(intK), CStr(intK), CStr(GetResourceObject(2248)), _grid(intK, 2) * ufakt, _grid(intK, 3) * ufakt)
            _sampleValues(intI) = _grid(intK, 2) * ufakt
            _timeStamps(intI) = _grid(intK, 3) * ufakt
            _indexList(intI) = intK
            _columnOrder(intI) = 0
            _rowCount = _rowCount + 1
            _chartValues(0, _rowCount) = _grid(intK, 3) * ufakt
            _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) - 1
            SetOperationStyle(op, New GanttProperties.OperationProperties())
            If Geometry.UiDefaults.UseColors Then
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
            Else
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = GetWhiteColor()
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = GetWhiteColor()
            End If
            SetOperationShadowWidth(GetOperationStyle(op), 0)
        Next

        ' Block 1 follows the same pattern on _grid rows _maxAllowedValue + intK.
        For intK = 1 To _maxAllowedValue
            If _meanValues(intK) > 0 Then
                intI = intI + 1
                CreatePomOperation(Gantt, CStr(intI), CStr(intK), CStr(_maxAllowedValue + 1), GetResourceObject(2248), _grid(_maxAllowedValue + intK, 1) * ufakt, _grid(_maxAllowedValue + intK, 2) * ufakt, GetOperationTypeId(OT))
                _sampleValues(intI) = _grid(_maxAllowedValue + intK, 1) * ufakt
                _timeStamps(intI) = _grid(_maxAllowedValue + intK, 2) * ufakt
                _indexList(intI) = intK
                _columnOrder(intI) = 1
                _rowCount = _rowCount + 1
                _chartValues(0, _rowCount) = _grid(_maxAllowedValue + intK, 1) * ufakt
                _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
            End If
            intI = intI + 1
            If _meanValues(intK) <= 0 Then
                _rowCount = _rowCount + 1
                _chartValues(0, _rowCount) = _grid(_maxAllowedValue + intK, 2) * ufakt
                _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
            End If
            op = Gantt.CreateOperation(CStr(intI), CStr(intK), CStr(intK), CStr(GetResourceObject(2248)), _grid(_maxAllowedValue + intK, 2) * ufakt, _grid(_maxAllowedValue + intK, 3) * ufakt)
            _sampleValues(intI) = _grid(_maxAllowedValue + intK, 2) * ufakt
            _timeStamps(intI) = _grid(_maxAllowedValue + intK, 3) * ufakt
            _indexList(intI) = intK
            _columnOrder(intI) = 0
            _rowCount = _rowCount + 1
            _chartValues(0, _rowCount) = _grid(_maxAllowedValue + intK, 3) * ufakt
            _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) - 1
            SetOperationStyle(op, New GanttProperties.OperationProperties())
            If Geometry.UiDefaults.UseColors Then
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
            Else
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = GetWhiteColor()
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = GetWhiteColor()
            End If
            SetOperationShadowWidth(GetOperationStyle(op), 0)
        Next

        ' Block 2 follows the same pattern on _grid rows 2 * _maxAllowedValue + intK.
        For intK = 1 To _maxAllowedValue
            If _meanValues(intK) > 0 Then
                intI = intI + 1
                CreatePomOperation(Gantt, CStr(intI), CStr(intK), CStr(_maxAllowedValue + 1), GetResourceObject(2248), _grid(2 * _maxAllowedValue + intK, 1) * ufakt, _grid(2 * _maxAllowedValue + intK, 2) * ufakt, GetOperationTypeId(OT))
                _sampleValues(intI) = _grid(2 * _maxAllowedValue + intK, 1) * ufakt
                _timeStamps(intI) = _grid(2 * _maxAllowedValue + intK, 2) * ufakt
                _indexList(intI) = intK
                _columnOrder(intI) = 1
                _rowCount = _rowCount + 1
                _chartValues(0, _rowCount) = _grid(2 * _maxAllowedValue + intK, 1) * ufakt
                _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
            End If
            intI = intI + 1
            If _meanValues(intK) <= 0 Then
                _rowCount = _rowCount + 1
                _chartValues(0, _rowCount) = _grid(2 * _maxAllowedValue + intK, 2) * ufakt
                _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
            End If
            op = Gantt.CreateOperation(CStr(intI), CStr(intK), CStr(intK), CStr(GetResourceObject(2248)), _grid(2 * _maxAllowedValue + intK, 2) * ufakt, _grid(2 * _maxAllowedValue + intK, 3) * ufakt)
            _sampleValues(intI) = _grid(2 * _maxAllowedValue + intK, 2) * ufakt
            _timeStamps(intI) = _grid(2 * _maxAllowedValue + intK, 3) * ufakt
            _indexList(intI) = intK
            _columnOrder(intI) = 0
            _rowCount = _rowCount + 1
            _chartValues(0, _rowCount) = _grid(2 * _maxAllowedValue + intK, 3) * ufakt
            _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) - 1
            SetOperationStyle(op, New GanttProperties.OperationProperties())
            If Geometry.UiDefaults.UseColors Then
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
            Else
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = GetWhiteColor()
                CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = GetWhiteColor()
            End If
            SetOperationShadowWidth(GetOperationStyle(op), 0)
        Next

        ' Block 3 is included only when column 2, the start of the second bar, lies before
        ' _lineWidth. With a span of 32 and column 2 at 35, the item adds no bars, no events and
        ' no ids.
        For intK = 1 To _maxAllowedValue
            If _grid(3 * _maxAllowedValue + intK, 2) < _lineWidth Then
                If _meanValues(intK) > 0 Then
                    intI = intI + 1
                    CreatePomOperation(Gantt, CStr(intI), CStr(intK), CStr(_maxAllowedValue + 1), GetResourceObject(2248), _grid(3 * _maxAllowedValue + intK, 1) * ufakt, _grid(3 * _maxAllowedValue + intK, 2) * ufakt, GetOperationTypeId(OT))
                    _sampleValues(intI) = _grid(3 * _maxAllowedValue + intK, 1) * ufakt
                    _timeStamps(intI) = _grid(3 * _maxAllowedValue + intK, 2) * ufakt
                    _indexList(intI) = intK
                    _columnOrder(intI) = 1
                    _rowCount = _rowCount + 1
                    _chartValues(0, _rowCount) = _grid(3 * _maxAllowedValue + intK, 1) * ufakt
                    _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
                End If
                intI = intI + 1
                If _meanValues(intK) <= 0 Then
                    _rowCount = _rowCount + 1
                    _chartValues(0, _rowCount) = _grid(3 * _maxAllowedValue + intK, 2) * ufakt
                    _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
                End If
                op = Gantt.CreateOperation(CStr(intI), CStr(intK), CStr(intK), CStr(GetResourceObject(2248)), _grid(3 * _maxAllowedValue + intK, 2) * ufakt, _grid(3 * _maxAllowedValue + intK, 3) * ufakt)
                _sampleValues(intI) = _grid(3 * _maxAllowedValue + intK, 2) * ufakt
                _timeStamps(intI) = _grid(3 * _maxAllowedValue + intK, 3) * ufakt
                _indexList(intI) = intK
                _columnOrder(intI) = 0
                _rowCount = _rowCount + 1
                _chartValues(0, _rowCount) = _grid(3 * _maxAllowedValue + intK, 3) * ufakt
                _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) - 1
                SetOperationStyle(op, New GanttProperties.OperationProperties())
                If Geometry.UiDefaults.UseColors Then
                    CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
                    CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
                Else
                    CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = GetWhiteColor()
                    CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = GetWhiteColor()
                End If
                SetOperationShadowWidth(GetOperationStyle(op), 0)
            End If
        Next

        ' Block 4 uses the same column-2 test as block 3, with gridRow taking over the row
        ' arithmetic.
        For intK = 1 To _maxAllowedValue
            gridRow = 4 * _maxAllowedValue + intK
            If _grid(gridRow, 2) < _lineWidth Then
                If _meanValues(intK) > 0 Then
                    intI = intI + 1
                    CreatePomOperation(Gantt, CStr(intI), CStr(intK), CStr(_maxAllowedValue + 1), GetResourceObject(2248), _grid(gridRow, 1) * ufakt, _grid(gridRow, 2) * ufakt, GetOperationTypeId(OT))
                    _sampleValues(intI) = _grid(gridRow, 1) * ufakt
                    _timeStamps(intI) = _grid(gridRow, 2) * ufakt
                    _indexList(intI) = intK
                    _columnOrder(intI) = 1
                    _rowCount = _rowCount + 1
                    _chartValues(0, _rowCount) = _grid(gridRow, 1) * ufakt
                    _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
                End If
                intI = intI + 1
                If _meanValues(intK) <= 0 Then
                    _rowCount = _rowCount + 1
                    _chartValues(0, _rowCount) = _grid(gridRow, 2) * ufakt
                    _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
                End If
                op = Gantt.CreateOperation(CStr(intI), CStr(intK), CStr(intK), CStr(GetResourceObject(2248)), _grid(gridRow, 2) * ufakt, _grid(gridRow, 3) * ufakt)
                _sampleValues(intI) = _grid(gridRow, 2) * ufakt
                _timeStamps(intI) = _grid(gridRow, 3) * ufakt
                _indexList(intI) = intK
                _columnOrder(intI) = 0
                _rowCount = _rowCount + 1
                _chartValues(0, _rowCount) = _grid(gridRow, 3) * ufakt
                _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) - 1
                SetOperationStyle(op, New GanttProperties.OperationProperties())
                If Geometry.UiDefaults.UseColors Then
                    CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
                    CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
                Else
                    CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = GetWhiteColor()
                    CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = GetWhiteColor()
                End If
                SetOperationShadowWidth(GetOperationStyle(op), 0)
            End If
        Next

        ' Blocks 5 to 15 test column 3 instead, so only items that end before _lineWidth are
        ' included. In total _grid rows up to 16 * _maxAllowedValue are read, so _grid needs that
        ' many rows with columns 1 to 3. The per-id arrays and _chartValues need room for up to 32
        ' * _maxAllowedValue entries.
        For block = 5 To 15
            For intK = 1 To _maxAllowedValue
                gridRow = block * _maxAllowedValue + intK
                If _grid(gridRow, 3) < _lineWidth Then
                    If _meanValues(intK) > 0 Then
                        intI = intI + 1
                        CreatePomOperation(Gantt, CStr(intI), CStr(intK), CStr(_maxAllowedValue + 1), GetResourceObject(2248), _grid(gridRow, 1) * ufakt, _grid(gridRow, 2) * ufakt, GetOperationTypeId(OT))
                        _sampleValues(intI) = _grid(gridRow, 1) * ufakt
                        _timeStamps(intI) = _grid(gridRow, 2) * ufakt
                        _indexList(intI) = intK
                        _columnOrder(intI) = 1
                        _rowCount = _rowCount + 1
                        _chartValues(0, _rowCount) = _grid(gridRow, 1) * ufakt
                        _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
                    End If
                    intI = intI + 1
                    If _meanValues(intK) <= 0 Then
                        _rowCount = _rowCount + 1
                        _chartValues(0, _rowCount) = _grid(gridRow, 2) * ufakt
                        _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) + 1
                    End If
                    op = Gantt.CreateOperation(CStr(intI), CStr(intK), CStr(intK), CStr(GetResourceObject(2248)), _grid(gridRow, 2) * ufakt, _grid(gridRow, 3) * ufakt)
                    _sampleValues(intI) = _grid(gridRow, 2) * ufakt
                    _timeStamps(intI) = _grid(gridRow, 3) * ufakt
                    _indexList(intI) = intK
                    _columnOrder(intI) = 0
                    _rowCount = _rowCount + 1
                    _chartValues(0, _rowCount) = _grid(gridRow, 3) * ufakt
                    _chartValues(1, _rowCount) = _chartValues(1, _rowCount - 1) - 1
                    SetOperationStyle(op, New GanttProperties.OperationProperties())
                    If Geometry.UiDefaults.UseColors Then
                        CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
                        CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = CType(Helpers.FlexGridHelpers.Palette, Color())(intK)
                    Else
                        CType(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = GetWhiteColor()
                        CType(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = GetWhiteColor()
                    End If
                    SetOperationShadowWidth(GetOperationStyle(op), 0)
                End If
            Next
        Next

        ' _pageIndex keeps the last id used, which equals the number of ids assigned.
        _pageIndex = intI
        ' Times are narrowed to Single here, so the times in resrow can differ slightly from the
        ' Double values in _grid.
        ReDim resarray(_rowCount)
        ReDim aufarray(_rowCount)
        For r = 1 To _rowCount
            resarray(r) = CSng(_chartValues(0, r))
            aufarray(r) = r
        Next
        ' The loop below reads _chartValues(1, aufarray(r)) for the r-th sorted time. That is only
        ' correct if aufarray is reordered in step with resarray.
        SortSinglesAscendingWithIndex(_rowCount, resarray, aufarray)

        ' Column 0 of resrow stays at time 0 and load 0 and is the starting point for the first
        ' row.
        ReDim resrow(1, _rowCount)
        _totalValue = 0
        _pointList = New List(Of Tuple(Of Single, Single))
        For r = 1 To _rowCount
            resrow(0, r) = resarray(r)
            ' A stored value of 1 marks a start, so the load goes up by 1; anything else marks an
            ' end and the load goes down by 1. Sorted events start@2, start@3, end@5, end@6 give
            ' loads 1, 2, 1, 0 and _totalValue 2.
            If _chartValues(1, aufarray(r)) <> 1 Then
                resrow(1, r) = resrow(1, r - 1) - 1
            Else
                resrow(1, r) = resrow(1, r - 1) + 1
            End If
            ' _totalValue ends as the peak overlap, or 0 if there are no events.
            If resrow(1, r) > _totalValue Then
                _totalValue = resrow(1, r)
            End If
            ' When the time moves on, two points trace the previous level with x shifted by +1. In
            ' the example, r=1 adds (1,0),(3,0), r=2 adds (3,1),(4,1), r=3 adds (4,2),(6,2), and
            ' r=4 adds (6,1),(7,1). Events sharing a time add no points between them, and no point
            ' follows the final row.
            If resrow(0, r) <> resrow(0, r - 1) Then
                tupamax = New Tuple(Of Single, Single)(CSng(resrow(0, r - 1) + 1), CSng(resrow(1, r - 1)))
                _pointList.Add(tupamax)
                tupamax = New Tuple(Of Single, Single)(CSng(resrow(0, r) + 1), CSng(resrow(1, r - 1)))
                _pointList.Add(tupamax)
            End If
        Next

        ' If any call in this block throws, the exception is discarded and the remaining steps are
        ' skipped, including making the chart visible.
        Try
            SetResourceViewType(res, Resource.ViewTypes.Loads)
            SetResourceCustomLoadData(res, True)
            SetResourceLoadData(res, resrow)
            ' Colour mode only sets the capacity brush and pen. Mono mode also turns load and
            ' invalid-load pens and brushes gray and the capacity pen white.
            If Geometry.UiDefaults.UseColors Then
                SetResourceCapacityBrush(GetResourceStyle(res), GetWhiteBrush())
                SetResourceCapacityPen(GetResourceStyle(res), GetGrayPen())
            Else
                SetResourceCapacityBrush(GetResourceStyle(res), GetWhiteBrush())
                SetResourceLoadBrush(GetResourceStyle(res), GetGrayBrush())
                SetResourceInvalidLoadBrush(GetResourceStyle(res), GetGrayBrush())
                SetResourceCapacityPen(GetResourceStyle(res), GetWhitePen())
                SetResourceLoadPen(GetResourceStyle(res), GetGrayPen())
                SetResourceInvalidLoadPen(GetResourceStyle(res), GetGrayPen())
            End If
            ' The capacity uses the same layout as resrow: row 0 holds the times 0 and _lineWidth,
            ' and row 1 holds a flat capacity of 1 across the axis.
            Dim capacity(,) As Double = {{0, _lineWidth}, {1, 1}}
            SetResourceCapacityData(res, capacity)
            RefreshGantt(Gantt)
            ' The chart is shown only after the load data is assigned and the chart refreshed.
            SetControlVisible(Gantt, True)
        Catch ex As Exception
        End Try

        Gantt = Nothing

    End Sub

End Class
End Namespace
