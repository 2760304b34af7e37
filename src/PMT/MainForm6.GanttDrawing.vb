' Builds a Gantt chart of the schedule arrays on the form's Gantt view, rebuilding it from scratch
' on each call. The single method resets the view, sets its default chart, tick, resource and
' operation styles, and then creates the operation types it needs. It then adds one resource row
' and one operation bar per item. ScheduleMode decides which rows appear: 0 gives early bars only,
' 1 gives late bars only, and 2 gives early bars, a total row and late bars. It finishes by making
' the view visible, setting its time span and refreshing it, so that all bars exist before the
' first draw.
Imports System.Management
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports C1.Win.FlexChart
Imports C1.Win.FlexChart.Annotation
Imports C1.Win.C1TileControl
Imports Lassalle.Flow
Imports System.Drawing.Printing

Namespace PMT
Partial Public Class MainForm6
    Inherits Form

    ''' <summary>
    ''' Row ids follow a fixed layout: early rows are 1 to ItemCount, the total row is ItemCount+1,
    ''' and late rows are ItemCount+2 to 2*ItemCount+1. For example, ItemCount 3 gives early rows 1,
    ''' 2 and 3, total row 4, and late rows 5, 6 and 7.
    ''' </summary>
    Public Sub gantt()
        Dim grafico As POMGantt
        Dim r As Integer
        Dim taskIndex As Integer
        Dim factor As Single
        Dim baseType As GanttProperties.OperationType
        Dim lateType As GanttProperties.OperationType
        Dim totalType As GanttProperties.OperationType
        Dim markedType As GanttProperties.OperationType

        ' The reset runs before any type, resource or operation is created, so each call starts
        ' from a reset chart.
        ResetGantt(ReadGanttView(Me))
        ' Every start and end time is multiplied by factor. At 1, the schedule values pass through
        ' unchanged.
        factor = 1

        grafico = CType(ReadGanttView(Me), POMGantt)

        ' The major tick label shift is set again to 0 further down. That later value is the one
        ' left in place.
        SetTickLabelShift(GetMajorTickStep(GetChartProperties(grafico.Defaults)), 99999)
        SetTickDateFormat(GetMinorTickStep(GetChartProperties(grafico.Defaults)), "")
        SetTickTime(GetMajorTickStep(GetChartProperties(grafico.Defaults)), 1)
        SetChartPadding(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults), 27)
        SetChartSpacing(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults), 27)
        SetOperationShadowWidth(GetOperationProperties(grafico.Defaults), 0)
        ' Dragging is set again to NotAllowed below. Because that later call wins, bars cannot be
        ' dragged.
        SetOperationAllowDragging(GetOperationProperties(grafico.Defaults), POMGantt.DragTypes.UnRestricted)
        SetChartUnits(GetChartProperties(grafico.Defaults), GanttProperties.DateUnits.Hours)
        SetTickDateFormat(GetMajorTickStep(GetChartProperties(grafico.Defaults)), LookupString(21776))
        SetTickLabelSpacing(GetChartProperties(grafico.Defaults), 7)
        SetChartCaptionX(GetChartProperties(grafico.Defaults), Global.Localization.SharedState.XAxisCaption)
        SetTickLabelShift(GetMajorTickStep(GetChartProperties(grafico.Defaults)), 0)
        SetChartAreaBrush(GetChartProperties(grafico.Defaults), Brushes.White)
        SetChartCaptionY(GetChartProperties(grafico.Defaults), Global.Localization.SharedState.YAxisCaption)
        SetChartArrowWidth(GetChartProperties(grafico.Defaults), 10)
        SetChartTickLengthX(GetChartProperties(grafico.Defaults), 4)
        SetChartOddPeriodBrush(GetChartProperties(grafico.Defaults), CType(Global.Helpers.FlexGridHelpers.Context, SolidBrush))
        SetChartEvenPeriodBrush(GetChartProperties(grafico.Defaults), CType(Brushes.White, SolidBrush))

        SetResourceCapacityPen(GetResourceProperties(grafico.Defaults), Pens.YellowGreen)
        SetResourceLoadPen(GetResourceProperties(grafico.Defaults), Pens.Red)
        SetResourceLoadFormat(GetResourceProperties(grafico.Defaults), LookupString(2254))
        SetResourceLoadBrush(GetResourceProperties(grafico.Defaults), Brushes.Red)
        SetResourceInvalidLoadPen(GetResourceProperties(grafico.Defaults), Pens.Red)
        SetResourceInvalidLoadBrush(GetResourceProperties(grafico.Defaults), Brushes.Red)

        SetOperationAllowDragging(GetOperationProperties(grafico.Defaults), POMGantt.DragTypes.NotAllowed)

        ' Each font copies the name, style and unit of the view's own font and changes only the
        ' size.
        SetChartCaptionFontX(GetChartProperties(grafico.Defaults), New Font(grafico.Font.Name, 10, grafico.Font.Style, grafico.Font.Unit))
        SetChartCaptionFontY(GetChartProperties(grafico.Defaults), New Font(grafico.Font.Name, 10, grafico.Font.Style, grafico.Font.Unit))
        SetTickLabelFont(GetMajorTickStep(GetChartProperties(grafico.Defaults)), New Font(grafico.Font.Name, 9, grafico.Font.Style, grafico.Font.Unit))
        SetTickLabelFont(GetMinorTickStep(GetChartProperties(grafico.Defaults)), New Font(grafico.Font.Name, 9, grafico.Font.Style, grafico.Font.Unit))
        SetChartLabelFontY(GetChartProperties(grafico.Defaults), New Font(grafico.Font.Name, 9, grafico.Font.Style, grafico.Font.Unit))

        ' Caption size shrinks as the item count grows. Fewer than 5 items gives 12 points, 5 to 9
        ' gives 10, and 10 or more gives 8. For example, ItemCount 7 gives 10 points.
        Select Case ItemCount
            Case Is < 5
                SetOperationCaptionFont(GetOperationProperties(grafico.Defaults), New Font(grafico.Font.Name, 12, grafico.Font.Style, grafico.Font.Unit))
            Case Is < 10
                SetOperationCaptionFont(GetOperationProperties(grafico.Defaults), New Font(grafico.Font.Name, 10, grafico.Font.Style, grafico.Font.Unit))
            Case Else
                SetOperationCaptionFont(GetOperationProperties(grafico.Defaults), New Font(grafico.Font.Name, 8, grafico.Font.Style, grafico.Font.Unit))
        End Select

        ' The default operation fill is blue in colour mode and white otherwise. In the monochrome
        ' branch the period and area brushes are set again and the minor tick grid pen is set to
        ' width 0.1.
        If Global.Geometry.UiDefaults.UseColors Then
            CType(GetOperationFillColors(GetOperationProperties(grafico.Defaults)), Color())(0) = Color.Blue
            CType(GetOperationFillColors(GetOperationProperties(grafico.Defaults)), Color())(1) = Color.Blue
        Else
            CType(GetOperationFillColors(GetOperationProperties(grafico.Defaults)), Color())(0) = Color.White
            CType(GetOperationFillColors(GetOperationProperties(grafico.Defaults)), Color())(1) = Color.White
            SetChartEvenPeriodBrush(GetChartProperties(grafico.Defaults), CType(Brushes.White, SolidBrush))
            SetChartOddPeriodBrush(GetChartProperties(grafico.Defaults), CType(Global.Helpers.FlexGridHelpers.Context, SolidBrush))
            SetChartAreaBrush(GetChartProperties(grafico.Defaults), Brushes.White)
            SetPenWidth(GetTickGridPen(GetMinorTickStep(GetChartProperties(grafico.Defaults))), 0.1F)
            SetPenColor(GetTickGridPen(GetMinorTickStep(GetChartProperties(grafico.Defaults))), Nothing)
        End If

        ' The start date is 0, matching the earliest date of 0 set at the end, so schedule times
        ' act as offsets from the chart origin.
        SetGanttStartDate(grafico, 0)

        ' Tick spacing follows BottomLeftValues(ItemCount), the same value later used as the time
        ' span. For example, 30 falls in the "<= 50" case, giving major ticks every 5 and minor
        ' ticks every 1. A value of 200 or more gives 50 and 10.
        Select Case BottomLeftValues(ItemCount)
            Case Is <= 20
                SetTickTime(GetMajorTickStep(GetChartProperties(grafico.Defaults)), 1)
                SetTickTime(GetMinorTickStep(GetChartProperties(grafico.Defaults)), 1)
            Case Is <= 50
                SetTickTime(GetMajorTickStep(GetChartProperties(grafico.Defaults)), 5)
                SetTickTime(GetMinorTickStep(GetChartProperties(grafico.Defaults)), 1)
            Case Is < 200
                SetTickTime(GetMajorTickStep(GetChartProperties(grafico.Defaults)), 20)
                SetTickTime(GetMinorTickStep(GetChartProperties(grafico.Defaults)), 5)
            Case Else
                SetTickTime(GetMajorTickStep(GetChartProperties(grafico.Defaults)), 50)
                SetTickTime(GetMinorTickStep(GetChartProperties(grafico.Defaults)), 10)
        End Select

        ' This type is created before the mode check, because both early and late rows use it for
        ' items whose TotalFloat equals _maxValue.
        markedType = CType(CreateGanttType(grafico), GanttProperties.OperationType)
        If Global.Geometry.UiDefaults.UseColors Then
            CType(GetOperationFillColors(markedType), Color())(0) = Color.Yellow
            CType(GetOperationFillColors(markedType), Color())(1) = Color.Yellow
        Else
            CType(GetOperationFillColors(markedType), Color())(0) = Color.DarkGray
            CType(GetOperationFillColors(markedType), Color())(1) = Color.DarkGray
        End If
        SetOperationHeight(markedType, 1)
        SetOperationShadowWidth(markedType, 0)

        ' Early rows are drawn in modes 0 and 2. Resource ids are the item numbers as strings.
        If ScheduleMode = 0 Or ScheduleMode = 2 Then
            For r = 1 To ItemCount
                CreateGanttResource(grafico, CStr(r), Global.Geometry.UiDefaults.LabelTexts(r))
            Next r

            baseType = CType(CreateGanttType(grafico), GanttProperties.OperationType)
            If Global.Geometry.UiDefaults.UseColors Then
                CType(GetOperationFillColors(baseType), Color())(0) = Color.Lime
                CType(GetOperationFillColors(baseType), Color())(1) = Color.Lime
            Else
                CType(GetOperationFillColors(baseType), Color())(0) = Color.LightGray
                CType(GetOperationFillColors(baseType), Color())(1) = Color.LightGray
            End If
            SetOperationHeight(baseType, 1)
            SetOperationShadowWidth(baseType, 0)

            ' Each early bar runs from EarlyStart(r) to Finish(r). It uses the marked type when
            ' TotalFloat(r) equals _maxValue and the base type otherwise.
            For r = 1 To ItemCount
                If TotalFloat(r) = _maxValue Then
                    CreateGanttOperation(grafico, CStr(r), CStr(r), CStr(r), Global.Geometry.UiDefaults.LabelTexts(r), EarlyStart(r) * factor, Finish(r) * factor, GetOperationTypeId(markedType))
                Else
                    CreateGanttOperation(grafico, CStr(r), CStr(r), CStr(r), Global.Geometry.UiDefaults.LabelTexts(r), EarlyStart(r) * factor, Finish(r) * factor, GetOperationTypeId(baseType))
                End If
            Next r
        End If

        ' The total row uses its own black type with height 0, whatever the UseColors setting.
        If ScheduleMode = 2 Then
            totalType = CType(CreateGanttType(grafico), GanttProperties.OperationType)
            CType(GetOperationFillColors(totalType), Color())(0) = Color.Black
            CType(GetOperationFillColors(totalType), Color())(1) = Color.Black
            SetOperationHeight(totalType, 0)
            SetOperationShadowWidth(totalType, 0)

            CreateGanttResource(grafico, CStr(ItemCount + 1), LookupString(21808))
            ' This relies on r after the early loop. A finished For loop leaves r at ItemCount+1,
            ' even when ItemCount is 0, so the bar lands on the resource created just above. It
            ' spans from 0 to BottomRightValues(ItemCount).
            CreateGanttOperation(grafico, CStr(r), CStr(r), CStr(r), Global.Localization.SharedState.TotalLabel, 0 * factor, BottomRightValues(ItemCount) * factor, GetOperationTypeId(totalType))
        End If

        ' Late rows are drawn in modes 1 and 2, always starting at ItemCount+2. In mode 1 that
        ' leaves row ids 1 to ItemCount+1 unused.
        If ScheduleMode = 1 Or ScheduleMode = 2 Then
            For r = ItemCount + 1 + 1 To 2 * ItemCount + 1
                CreateGanttResource(grafico, CStr(r), Global.Geometry.UiDefaults.LabelTexts(r - ItemCount - 1))
            Next r

            lateType = CType(CreateGanttType(grafico), GanttProperties.OperationType)
            If Global.Geometry.UiDefaults.UseColors Then
                CType(GetOperationFillColors(lateType), Color())(0) = Color.OrangeRed
                CType(GetOperationFillColors(lateType), Color())(1) = Color.OrangeRed
            Else
                CType(GetOperationFillColors(lateType), Color())(0) = Color.Gray
                CType(GetOperationFillColors(lateType), Color())(1) = Color.Gray
            End If
            SetOperationHeight(lateType, 1)
            SetOperationShadowWidth(lateType, 0)

            ' Late bars run from LateStart to BottomRightValues of the same item. They use the
            ' marked type under the same TotalFloat test as the early rows.
            For r = ItemCount + 1 + 1 To 2 * ItemCount + 1
                ' Row r maps back to its item: for example, with ItemCount 3, row 5 gives item 1
                ' and row 7 gives item 3.
                taskIndex = r - ItemCount - 1
                If TotalFloat(taskIndex) = _maxValue Then
                    CreateGanttOperation(grafico, CStr(r), CStr(r), CStr(r), Global.Geometry.UiDefaults.LabelTexts(taskIndex), LateStart(taskIndex) * factor, BottomRightValues(taskIndex) * factor, GetOperationTypeId(markedType))
                Else
                    CreateGanttOperation(grafico, CStr(r), CStr(r), CStr(r), Global.Geometry.UiDefaults.LabelTexts(taskIndex), LateStart(taskIndex) * factor, BottomRightValues(taskIndex) * factor, GetOperationTypeId(lateType))
                End If
            Next r
        End If

        SetControlVisible(ReadGanttView(Me), True)
        ' The local reference is dropped. The remaining calls read the view again through
        ' ReadGanttView.
        grafico = Nothing

        ' The span uses the same value that chose the tick steps, so ticks and span stay
        ' consistent.
        SetGanttTimeSpan(ReadGanttView(Me), BottomLeftValues(ItemCount))
        SetChartHScrollBarMode(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults), GanttProperties.ScrollBarMode.VisibleNever)
        SetGanttEarliestDate(ReadGanttView(Me), 0)
        ' The refresh comes last, so the view draws with all types, resources and operations
        ' already in place.
        RefreshGantt(ReadGanttView(Me))
    End Sub
End Class
End Namespace
