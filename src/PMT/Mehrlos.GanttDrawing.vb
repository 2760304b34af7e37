' Draws the form's Gantt chart from the fields _fillLevel, _maxAllowedValue, _meanValues and
' _grid, and keeps two grids' columns sized to their width. Ganttchart clears the chart, sets axis
' defaults in hours over 0 to _fillLevel, and picks tick steps from _fillLevel's size. It then
' adds one resource row per index from 1 to _maxAllowedValue and a coloured bar per index. Where a
' mean value is positive, it also adds a plain bar on row _maxAllowedValue + 1, and it ends with a
' yellow bar on the last row. The resize handler recomputes column widths from each grid's client
' width.
Imports System.Runtime.CompilerServices
Imports C1.Win.C1FlexGrid
Imports C1.Win.FlexChart
Imports C1.Chart
Imports Lassalle.PrnFlow

Namespace PMT
Partial Public Class Mehrlos
    Inherits Form


    Public Sub Ganttchart()
        Dim o As Long
        Dim x As Single
        Dim v As Single
        Dim k As Long
        Dim i As Long
        Dim j As Long
        Dim opType As GanttProperties.OperationType

        ResetGantt(GetGanttChart(Me))
        RefreshGantt(GetGanttChart(Me))
        ' Every _grid time below is multiplied by x, which is 1, so grid values go to the chart
        ' unscaled.
        x = 1

        Dim l3 As POMGantt = GetGanttChart(Me)

        SetTickLabelShift(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 99999)
        SetTickLabelShift(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 0)
        SetOperationShadowWidth(GetGanttOperation(l3.Defaults), 0)
        SetChartUnits(GetGanttChart2(l3.Defaults), GanttProperties.DateUnits.Hours)
        SetTickDateFormat(GetMajorTickStep(GetGanttChart2(l3.Defaults)), GetResourceObject(21776))
        SetTickDateFormat(GetMinorTickStep(GetGanttChart2(l3.Defaults)), GetResourceObject(21776))
        SetChartTickLabelSpacing(GetGanttChart2(l3.Defaults), 5)
        SetChartCaptionX(GetGanttChart2(l3.Defaults), GetResourceObject(173418))
        SetChartCaptionSpacing(GetGanttChart2(l3.Defaults), 4)
        SetChartCaptionY(GetGanttChart2(l3.Defaults), GetResourceObject(101486))
        SetChartArrowWidth(GetGanttChart2(l3.Defaults), 10)
        SetChartOddPeriodBrush(GetGanttChart2(l3.Defaults), GetWhiteBrush())
        SetChartEvenPeriodBrush(GetGanttChart2(l3.Defaults), GetWhiteBrush())
        SetChartCaptionFontX(GetGanttChart2(l3.Defaults), New Font(CStr(GetFontName(GetControlFont(l3))), 10, GetFontStyle(GetControlFont(l3)), GetFontUnit(GetControlFont(l3))))
        SetChartCaptionFontY(GetGanttChart2(l3.Defaults), New Font(CStr(GetFontName(GetControlFont(l3))), 10, GetFontStyle(GetControlFont(l3)), GetFontUnit(GetControlFont(l3))))
        SetTickStepLabelFont(GetMajorTickStep(GetGanttChart2(l3.Defaults)), New Font(CStr(GetFontName(GetControlFont(l3))), 9, GetFontStyle(GetControlFont(l3)), GetFontUnit(GetControlFont(l3))))
        SetTickStepLabelFont(GetMinorTickStep(GetGanttChart2(l3.Defaults)), New Font(CStr(GetFontName(GetControlFont(l3))), 9, GetFontStyle(GetControlFont(l3)), GetFontUnit(GetControlFont(l3))))
        SetChartLabelFontY(GetGanttChart2(l3.Defaults), New Font(CStr(GetFontName(GetControlFont(l3))), 9, GetFontStyle(GetControlFont(l3)), GetFontUnit(GetControlFont(l3))))
        ' The axis runs from 0 to _fillLevel, so every bar must lie inside that range to be seen.
        SetStartDate(l3, 0)
        SetTimeSpan(l3, _fillLevel)

        v = _fillLevel

        ' Tick steps grow with the span so the label count stays readable; the tests use <= up to
        ' 50 and < from 100 on. For example, 30 gives major 5 and minor 1, while exactly 100 falls
        ' into the < 200 case, giving major 10 and minor 5.
        If v <= 1 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 0.05F)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 0.005F)
        ElseIf v <= 5 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 0.5F)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 0.5F)
        ElseIf v <= 10 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 1)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 1)
        ElseIf v <= 20 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 5)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 5)
        ElseIf v <= 50 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 5)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 1)
        ElseIf v < 100 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 5)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 5)
        ElseIf v < 200 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 10)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 5)
        ElseIf v < 500 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 20)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 20)
        ElseIf v < 1000 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 100)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 100)
        ElseIf v < 2000 Then
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 200)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 200)
        Else
            SetTickStepTime(GetMajorTickStep(GetGanttChart2(l3.Defaults)), 500)
            SetTickStepTime(GetMinorTickStep(GetGanttChart2(l3.Defaults)), 500)
        End If

        ' Rows are named "1" to "k"; with _maxAllowedValue at 0 or below, no rows are made and
        ' both loops skip.
        k = _maxAllowedValue
        For i = 1 To k
            CreatePomResourceByName(l3, ConvertToStringValue(i))
        Next

        Dim gantt2 As POMGantt = GetGanttChart(Me)
        ' All the bars on row _maxAllowedValue + 1 share this single type, so they take its fill
        ' colour, height and shadow together.
        opType = CreatePomType(gantt2)
        CType(GetOperationFillColors(opType), Color())(0) = GetDefaultStrokeColor()
        CType(GetOperationFillColors(opType), Color())(1) = GetDefaultStrokeColor()
        SetOperationHeight(opType, 1)
        SetOperationShadowWidth(opType, 0)

        ' i is a running operation id shared by both kinds of bar, so ids stay consecutive and
        ' unique. If _meanValues(1) > 0, the first pass makes ids 1 and 2; otherwise it makes only
        ' id 1.
        i = 0
        o = _maxAllowedValue
        For j = 1 To o
            ' Index j reads _meanValues(j) and _grid rows j - 1 and j, so _grid needs rows 0 to
            ' _maxAllowedValue and _meanValues needs entries 1 to _maxAllowedValue. This bar spans
            ' from the previous row's column 3 to this row's column 2.
            If _meanValues(j) > 0 Then
                i = i + 1
                CreatePomOperation(gantt2, CStr(i), CStr(j), CStr(_maxAllowedValue + 1), GetResourceObject(2248), _grid(j - 1, 3) * x, _grid(j, 2) * x, GetOperationTypeId(opType))
            End If
            i = i + 1

            ' The main bar for index j runs from _grid(j, 2) to _grid(j, 3).
            Dim P As Operation = gantt2.CreateOperation(CStr(i), CStr(j), CStr(j), GetResourceObject(2248), _grid(j, 2) * x, _grid(j, 3) * x)
            ' Each bar gets its own new properties object, so setting its palette colour leaves
            ' the other bars unchanged.
            SetOperationStyle(P, New GanttProperties.OperationProperties())
            ' Both fill colour entries get the same palette colour, giving a single colour per
            ' index.
            CType(GetOperationFillColors(GetOperationStyle(P)), Color())(0) = Global.Helpers.FlexGridHelpers.Palette(j)
            CType(GetOperationFillColors(GetOperationStyle(P)), Color())(1) = Global.Helpers.FlexGridHelpers.Palette(j)
            SetOperationShadowWidth(GetOperationStyle(P), 0)
        Next

        ' If anything in this block throws, the closing bar is left out, but the time-span reset,
        ' refresh and visibility change below still run.
        Try
            Dim gantt As POMGantt = GetGanttChart(Me)
            ' The closing bar takes id i + 1, after the last id used in the loop. It runs from the
            ' last row's column-3 time to _fillLevel.
            Dim P As Operation = gantt.CreateOperation(CStr(i + 1), CStr(_maxAllowedValue), CStr(_maxAllowedValue), GetResourceObject(173430), _grid(_maxAllowedValue, 3) * x, _fillLevel * x)
            SetOperationStyle(P, New GanttProperties.OperationProperties())
            CType(GetOperationFillColors(GetOperationStyle(P)), Color())(0) = GetYellowColor()
            CType(GetOperationFillColors(GetOperationStyle(P)), Color())(1) = GetYellowColor()
            SetOperationShadowWidth(GetOperationStyle(P), 0)
        Catch ex As Exception
        End Try

        ' Setting the span again and refreshing after all the operations are added makes the shown
        ' axis end at _fillLevel.
        SetTimeSpan(GetGanttChart(Me), _fillLevel)
        RefreshGantt(GetGanttChart(Me))
        SetControlVisible(GetGanttChart(Me), True)

    End Sub

    ''' <summary>
    ''' This runs on every form resize, so the widths follow the grids' current client sizes.
    ''' </summary>
    Private Sub AdjustColumnWidths(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        Dim f2 As C1.Win.C1FlexGrid.C1FlexGrid = GetGlsys(Me)

        ' Each of the first six columns gets a sixth of the width, rounded by CInt. A width of 605
        ' gives 100.83, so each column is 101 wide.
        SetColumnWidth(GetColumnAt(GetFlexGridCols(f2), 0), CInt(GetClientSize(f2).Width / 6))
        SetColumnWidth(GetColumnAt(GetFlexGridCols(f2), 1), CInt(GetClientSize(f2).Width / 6))
        SetColumnWidth(GetColumnAt(GetFlexGridCols(f2), 2), CInt(GetClientSize(f2).Width / 6))
        SetColumnWidth(GetColumnAt(GetFlexGridCols(f2), 3), CInt(GetClientSize(f2).Width / 6))
        SetColumnWidth(GetColumnAt(GetFlexGridCols(f2), 4), CInt(GetClientSize(f2).Width / 6))
        SetColumnWidth(GetColumnAt(GetFlexGridCols(f2), 5), CInt(GetClientSize(f2).Width / 6))
        RefreshControl(f2)

        Dim y2 As C1.Win.C1FlexGrid.C1FlexGrid = GetResourceList(Me)

        ' The three columns split the width 60/20/20. A width of 500 gives 300, 100 and 100.
        SetColumnWidth(GetColumnAt(GetFlexGridCols(y2), 0), CInt(GetClientSize(y2).Width * 0.6))
        SetColumnWidth(GetColumnAt(GetFlexGridCols(y2), 1), CInt(GetClientSize(y2).Width * 0.2))
        SetColumnWidth(GetColumnAt(GetFlexGridCols(y2), 2), CInt(GetClientSize(y2).Width * 0.2))
        RefreshControl(y2)

    End Sub

End Class
End Namespace
