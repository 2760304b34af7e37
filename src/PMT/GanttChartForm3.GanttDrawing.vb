' Rebuilds the Gantt chart from the form's per-row arrays, using two resources and two operation
' types. gantt() first clears the chart and sets its defaults: ticks, fonts, pens, brushes, and
' colored or monochrome fills. It then picks tick steps from the final value of _approximation.
' Next it adds one bar per row on resource 1 and one on resource 2, and copies each bar's values
' into _rowHeights, _columnWidths and _dayIndexes. Finally it sets the time span from that same
' final value and redraws the chart.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class GanttChartForm3
    Inherits Form

    Public Sub gantt()

        Dim index As Integer
        Dim fontSize As Single = 1
        Dim operationType As GanttProperties.OperationType
        Dim secondType As GanttProperties.OperationType
        Dim gantt1 As POMGantt
        Dim span As Single
        Dim newOperation As GanttProperties.OperationType
        Dim secondStyle As GanttProperties.OperationType
        Dim stopa1 As Integer
        Dim operation1 As Operation
        Dim lastRow As Integer
        Dim operation2 As Operation

        ' Resetting and refreshing first lets gantt() be called again to rebuild the chart from
        ' scratch rather than add to an old one.
        ResetGantt(GetGanttChart(Me))
        RefreshGantt(GetGanttChart(Me))
        ' fontSize stays 1.0, so every start and length multiplied by it below keeps its value
        ' unchanged.
        fontSize = 1.0F

        gantt1 = CType(GetGanttChart(Me), POMGantt)

        SetTickLabelShift(GetMinorTickStep(GetChartProperties(gantt1.Defaults)), 999999.0F)
        SetTickTime(GetMajorTickStep(GetChartProperties(gantt1.Defaults)), 1.0F)
        SetTickLabelShift(GetMajorTickStep(GetChartProperties(gantt1.Defaults)), 0.0F)
        SetOperationShadowWidth(GetOperationProperties(gantt1.Defaults), 0.0F)
        ' With the date unit set to hours and the start date set to 0 below, the bar offsets and
        ' lengths count as hours from zero.
        SetChartDateUnits(GetChartProperties(gantt1.Defaults), GanttProperties.DateUnits.Hours)
        SetTickDateFormat(GetMajorTickStep(GetChartProperties(gantt1.Defaults)), GetResourceObject(21776))
        SetChartTickLabelSpacing(GetChartProperties(gantt1.Defaults), 7.0F)
        SetChartCaptionX(GetChartProperties(gantt1.Defaults), Localization.SharedState.ChartCaptionX)
        SetChartAreaBrush(GetChartProperties(gantt1.Defaults), GetAliceBlueBrush())
        SetChartCaptionY(GetChartProperties(gantt1.Defaults), Localization.SharedState.ChartCaptionY)
        SetChartArrowWidth(GetChartProperties(gantt1.Defaults), 10.0F)
        SetChartTickLengthX(GetChartProperties(gantt1.Defaults), 4.0F)
        SetOddPeriodBrush(GetChartProperties(gantt1.Defaults), CType(GetWhiteBrush(), SolidBrush))
        SetEvenPeriodBrush(GetChartProperties(gantt1.Defaults), CType(GetWhiteBrush(), SolidBrush))

        SetResourceCapacityPen(GetResourceProperties(gantt1.Defaults), GetYellowGreenPen())
        SetResourceLoadPen(GetResourceProperties(gantt1.Defaults), GetRedPen())
        SetResourceLoadFormat(GetResourceProperties(gantt1.Defaults), GetResourceObject(2254))
        SetOperationCaptionFont(GetOperationProperties(gantt1.Defaults), New Font(CStr(GetFontName(GetControlFont(gantt1))), 12.0F, GetFontStyle(GetControlFont(gantt1)), GetFontUnit(GetControlFont(gantt1))))
        SetResourceLoadBrush(GetResourceProperties(gantt1.Defaults), GetRedBrush())
        SetResourceInvalidLoadPen(GetResourceProperties(gantt1.Defaults), GetRedPen())
        SetResourceInvalidLoadBrush(GetResourceProperties(gantt1.Defaults), GetRedBrush())
        SetOperationAllowDragging(GetOperationProperties(gantt1.Defaults), POMGantt.DragTypes.NotAllowed)

        SetChartCaptionFontX(GetChartProperties(gantt1.Defaults), New Font(CStr(GetFontName(GetControlFont(gantt1))), CSng(Geometry.UiDefaults.Scale10 + 1.0), GetFontStyle(GetControlFont(gantt1)), GetFontUnit(GetControlFont(gantt1))))
        SetChartCaptionFontY(GetChartProperties(gantt1.Defaults), New Font(CStr(GetFontName(GetControlFont(gantt1))), CSng(Geometry.UiDefaults.Scale10 + 1.0), GetFontStyle(GetControlFont(gantt1)), GetFontUnit(GetControlFont(gantt1))))
        SetTickLabelFont(GetMajorTickStep(GetChartProperties(gantt1.Defaults)), New Font(CStr(GetFontName(GetControlFont(gantt1))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(gantt1)), GetFontUnit(GetControlFont(gantt1))))
        SetChartLabelFont(GetChartProperties(gantt1.Defaults), New Font(CStr(GetFontName(GetControlFont(gantt1))), CSng(Geometry.UiDefaults.Scale10), GetFontStyle(GetControlFont(gantt1)), GetFontUnit(GetControlFont(gantt1))))

        ' In the colored path, the default operation fills are blue. The monochrome path makes
        ' fills white, takes the odd-period brush from Helpers.FlexGridHelpers.Context, and thins
        ' the minor grid pen.
        If Geometry.UiDefaults.UseColors Then
            ' Both fill-color slots get the same color, and every fill below follows the same
            ' pattern.
            CType(GetOperationFillColors(GetOperationProperties(gantt1.Defaults)), Color())(0) = BlueColor()
            CType(GetOperationFillColors(GetOperationProperties(gantt1.Defaults)), Color())(1) = BlueColor()
        Else
            CType(GetOperationFillColors(GetOperationProperties(gantt1.Defaults)), Color())(0) = WhiteColor()
            CType(GetOperationFillColors(GetOperationProperties(gantt1.Defaults)), Color())(1) = WhiteColor()
            SetEvenPeriodBrush(GetChartProperties(gantt1.Defaults), CType(GetWhiteBrush(), SolidBrush))
            SetOddPeriodBrush(GetChartProperties(gantt1.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
            SetChartAreaBrush(GetChartProperties(gantt1.Defaults), GetWhiteBrush())
            SetPenWidth(GetTickGridPen(GetMinorTickStep(GetChartProperties(gantt1.Defaults))), 0.1F)
            SetPenColor(GetTickGridPen(GetMinorTickStep(GetChartProperties(gantt1.Defaults))), Color.Empty)
        End If

        SetStartDate(gantt1, 0.0)

        ' The last entry of _approximation sets the tick spacing. Up to 50 keeps the major step of
        ' 1 set above. Above 50 and below 100 uses major 10 and minor 5. From 100 upward uses
        ' major 20 and minor 5, so a value of 150 gives ticks every 20 with minor steps of 5.
        span = _approximation(_columnIndex)
        If Not (span <= 50.0F) Then
            If span < 100.0F Then
                SetTickTime(GetMajorTickStep(GetChartProperties(gantt1.Defaults)), 10.0F)
                SetTickTime(GetMinorTickStep(GetChartProperties(gantt1.Defaults)), 5.0F)
            ElseIf span < 200.0F Then
                SetTickTime(GetMajorTickStep(GetChartProperties(gantt1.Defaults)), 20.0F)
                SetTickTime(GetMinorTickStep(GetChartProperties(gantt1.Defaults)), 5.0F)
                SetTickLabelShift(GetMajorTickStep(GetChartProperties(gantt1.Defaults)), 0.0F)
            Else
                SetTickTime(GetMajorTickStep(GetChartProperties(gantt1.Defaults)), 20.0F)
                SetTickTime(GetMinorTickStep(GetChartProperties(gantt1.Defaults)), 5.0F)
                SetTickLabelShift(GetMajorTickStep(GetChartProperties(gantt1.Defaults)), 0.0F)
            End If
        End If

        ' Creates resources "1" and "2", captioned with a resource string plus the number. The two
        ' loops below attach their bars to these ids by text.
        For index = 1 To 2
            CreateGanttResource(gantt1, IntToText(index), ConcatStrings(GetResourceObject(115708), index.ToString()))
        Next

        ' operationType is the type for the first loop's bars; newOperation only serves as a
        ' handle to style it with lime or white fills and height 1.
        operationType = CType(CreateGanttType(gantt1), GanttProperties.OperationType)
        newOperation = operationType
        If Geometry.UiDefaults.UseColors Then
            CType(GetOperationFillColors(newOperation), Color())(0) = LimeColor()
            CType(GetOperationFillColors(newOperation), Color())(1) = LimeColor()
        Else
            CType(GetOperationFillColors(newOperation), Color())(0) = WhiteColor()
            CType(GetOperationFillColors(newOperation), Color())(1) = WhiteColor()
        End If
        SetOperationHeight(newOperation, 1.0F)
        SetOperationShadowWidth(newOperation, 0.0F)
        newOperation = Nothing

        ' secondType styles the second loop's bars the same way, with aquamarine instead of lime.
        secondType = CType(CreateGanttType(gantt1), GanttProperties.OperationType)
        secondStyle = secondType
        If Geometry.UiDefaults.UseColors Then
            CType(GetOperationFillColors(secondStyle), Color())(0) = AquamarineColor()
            CType(GetOperationFillColors(secondStyle), Color())(1) = AquamarineColor()
        Else
            CType(GetOperationFillColors(secondStyle), Color())(0) = WhiteColor()
            CType(GetOperationFillColors(secondStyle), Color())(1) = WhiteColor()
        End If
        SetOperationHeight(secondStyle, 1.0F)
        SetOperationShadowWidth(secondStyle, 0.0F)
        secondStyle = Nothing

        ' Rows run from 1 to _columnIndex, so a value of 0 adds no bars.
        ' Helpers.FlexGridHelpers.Palette must hold an entry at every row index used.
        stopa1 = _columnIndex
        For index = 1 To stopa1
            ' Bars on resource 1 take ids 1..n. Each starts at _startOffsets(index), with
            ' _detailCoefficients(index) as its second time value and _indices(index) as its
            ' caption.
            operation1 = CType(CreateGanttOperation(gantt1, IntToText(index), IntToText(1), IntToText(index), _indices(index).ToString(), _startOffsets(index) * fontSize, _detailCoefficients(index) * fontSize, GetOperationTypeId(operationType)), Operation)
            ' Each bar gets its own style object, so the palette color below is set per bar rather
            ' than shared through the type.
            SetOperationStyle(operation1, New GanttProperties.OperationProperties())
            If Geometry.UiDefaults.UseColors Then
                CType(GetOperationFillColors(GetOperationStyle(operation1)), Color())(0) = CType(Helpers.FlexGridHelpers.Palette, Color())(index)
                CType(GetOperationFillColors(GetOperationStyle(operation1)), Color())(1) = CType(Helpers.FlexGridHelpers.Palette, Color())(index)
            Else
                CType(GetOperationFillColors(GetOperationStyle(operation1)), Color())(0) = WhiteColor()
                CType(GetOperationFillColors(GetOperationStyle(operation1)), Color())(1) = WhiteColor()
            End If
            SetOperationShadowWidth(GetOperationStyle(operation1), 0.0F)
            operation1 = Nothing
            ' Keeps each bar's two time values and its row number at the same index, for use
            ' outside this method.
            _rowHeights(index) = _startOffsets(index)
            _columnWidths(index) = _detailCoefficients(index)
            _dayIndexes(index) = index
        Next

        ' The second pass repeats the first over the same rows, for resource 2.
        lastRow = _columnIndex
        For index = 1 To lastRow
            ' Ids are offset by _columnIndex, so with n = 4 these bars get ids 5..8 and never
            ' clash with the first pass. The time values come from _durations and _approximation.
            operation2 = CType(CreateGanttOperation(gantt1, IntToText(index + _columnIndex), IntToText(2), IntToText(index), _indices(index).ToString(), _durations(index) * fontSize, _approximation(index) * fontSize, GetOperationTypeId(secondType)), Operation)
            SetOperationStyle(operation2, New GanttProperties.OperationProperties())
            If Geometry.UiDefaults.UseColors Then
                CType(GetOperationFillColors(GetOperationStyle(operation2)), Color())(0) = CType(Helpers.FlexGridHelpers.Palette, Color())(index)
                CType(GetOperationFillColors(GetOperationStyle(operation2)), Color())(1) = CType(Helpers.FlexGridHelpers.Palette, Color())(index)
            Else
                CType(GetOperationFillColors(GetOperationStyle(operation2)), Color())(0) = WhiteColor()
                CType(GetOperationFillColors(GetOperationStyle(operation2)), Color())(1) = WhiteColor()
            End If
            SetOperationShadowWidth(GetOperationStyle(operation2), 0.0F)
            operation2 = Nothing
            ' Entries for resource-2 bars sit after the first n, so _rowHeights, _columnWidths and
            ' _dayIndexes need room up to index 2n. _dayIndexes again holds the row number 1..n.
            _rowHeights(_columnIndex + index) = _durations(index)
            _columnWidths(_columnIndex + index) = _approximation(index)
            _dayIndexes(_columnIndex + index) = index
        Next

        SetChartHorizontalScrollBarMode(GetChartProperties(gantt1.Defaults), GanttProperties.ScrollBarMode.VisibleNever)
        SetGanttOption(gantt1, True)
        gantt1 = Nothing

        ' The time span uses the same final _approximation value that chose the tick steps, so the
        ' axis length and tick spacing match. The refresh then draws the rebuilt chart.
        SetTimeSpan(GetGanttChart(Me), _approximation(_columnIndex))
        RefreshGantt(GetGanttChart(Me))

    End Sub

    ''' <summary>
    ''' The handler body is empty, so row and column changes in the grid cause no action here.
    ''' </summary>
    Private Sub OnGridRowColChanged(sender As Object, e As RowColEventArgs)
    End Sub

End Class
End Namespace
