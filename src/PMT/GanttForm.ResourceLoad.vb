' Draws a Gantt chart of row-based bars from the form's per-row arrays, and handles the grid
' context menu's save, print and copy commands. gantt2 first resets the chart and applies fixed
' styling, then reads _values to size the time axis. It adds one resource line per row and three
' bar styles, then places one bar per qualifying row. The bar style follows that row's
' _predecessorCounts entry. The three click handlers act on whichever C1FlexGrid opened the
' context menu, found through GetContextMenuStrip1 and GetSourceControl.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class GanttForm
        Inherits Form

        'function for the Gantt chart
        Public Sub gantt2()
            Dim m As Integer
            Dim planType As GanttProperties.OperationType
            Dim progressType As GanttProperties.OperationType
            Dim criticalType As GanttProperties.OperationType

            ' The chart is reset and redrawn before any setting is applied, so the resources and
            ' operation types below are built fresh on every call.
            ResetGantt(GetPomGanttChart(Me))
            RefreshGantt(GetPomGanttChart(Me))

            ' mK scales every bar's start and end; it stays 1 here, so the array values are
            ' plotted unchanged.
            Dim mK As Single = 1
            ' Seeded with Double.MinValue so the first drawn row's end value always wins Math.Max;
            ' if no row is drawn, the time span is never set in this call.
            Dim spanEnd As Double = Double.MinValue
            Dim selectedOS As POMGantt
            selectedOS = CType(GetPomGanttChart(Me), POMGantt)

            SetLabelShift(GetMinorTickStep(GetChartSettings(selectedOS.Defaults)), 999999)
            SetOperationShadowWidth(GetOperationSettings(selectedOS.Defaults), 0)
            SetChartUnits(GetChartSettings(selectedOS.Defaults), GanttProperties.DateUnits.Hours)
            SetTickDateFormat(GetMajorTickStep(GetChartSettings(selectedOS.Defaults)), GetResourceObject(21776))
            SetTickLabelSpacing(GetChartSettings(selectedOS.Defaults), 7)
            SetCaptionX(GetChartSettings(selectedOS.Defaults), Localization.SharedState.GanttCaptionX)
            SetLabelShift(GetMajorTickStep(GetChartSettings(selectedOS.Defaults)), 0)
            SetChartAreaBrush(GetChartSettings(selectedOS.Defaults), Brushes.AliceBlue)
            SetCaptionY(GetChartSettings(selectedOS.Defaults), Localization.SharedState.GanttCaptionY)
            SetArrowWidth(GetChartSettings(selectedOS.Defaults), 10)
            SetTickLengthX(GetChartSettings(selectedOS.Defaults), 4)
            SetOddPeriodBrush(GetChartSettings(selectedOS.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
            SetEvenPeriodBrush(GetChartSettings(selectedOS.Defaults), CType(Brushes.White, SolidBrush))

            SetCapacityPen(GetResourceSettings(selectedOS.Defaults), Pens.YellowGreen)
            SetCapacityBrush(GetResourceSettings(selectedOS.Defaults), Brushes.YellowGreen)
            SetLoadPen(GetResourceSettings(selectedOS.Defaults), Pens.Red)
            SetLoadFormat(GetResourceSettings(selectedOS.Defaults), GetResourceObject(2254))
            SetLoadBrush(GetResourceSettings(selectedOS.Defaults), Brushes.Yellow)
            SetInvalidLoadPen(GetResourceSettings(selectedOS.Defaults), Pens.Red)
            SetInvalidLoadBrush(GetResourceSettings(selectedOS.Defaults), Brushes.Red)

            SetAllowDragging(GetOperationSettings(selectedOS.Defaults), POMGantt.DragTypes.NotAllowed)

            SetCaptionFontX(GetChartSettings(selectedOS.Defaults), New Font(selectedOS.Font.Name, 10, selectedOS.Font.Style, selectedOS.Font.Unit))
            SetCaptionFontY(GetChartSettings(selectedOS.Defaults), New Font(selectedOS.Font.Name, 10, selectedOS.Font.Style, selectedOS.Font.Unit))
            SetLabelFont(GetMajorTickStep(GetChartSettings(selectedOS.Defaults)), New Font(selectedOS.Font.Name, 9, selectedOS.Font.Style, selectedOS.Font.Unit))
            SetLabelFontY(GetChartSettings(selectedOS.Defaults), New Font(selectedOS.Font.Name, 9, selectedOS.Font.Style, selectedOS.Font.Unit))

            ' Operation caption size shrinks as rows grow: 4 rows gives 12, 7 rows gives 11, and
            ' 10 or more rows give 9.
            Select Case RowCount
                Case Is < 5
                    SetCaptionFont(GetOperationSettings(selectedOS.Defaults), New Font(selectedOS.Font.Name, 12, selectedOS.Font.Style, selectedOS.Font.Unit))
                Case Is < 10
                    SetCaptionFont(GetOperationSettings(selectedOS.Defaults), New Font(selectedOS.Font.Name, 11, selectedOS.Font.Style, selectedOS.Font.Unit))
                Case Else
                    SetCaptionFont(GetOperationSettings(selectedOS.Defaults), New Font(selectedOS.Font.Name, 9, selectedOS.Font.Style, selectedOS.Font.Unit))
            End Select

            ' The axis starts at 0, and each bar's start and end values are placed against it in
            ' the Hours units set above.
            SetPomGanttStartDate(selectedOS, 0)

            ' The largest end value over all rows picks the tick steps. Values of 200 or more use
            ' the widest steps.
            Dim maxValue As Double = _values(RowCount)
            For m = 1 To RowCount
                If _values(m) > maxValue Then maxValue = _values(m)
            Next m
            ' Maxima up to 20 all get steps of 1 and 1. For example, 60 falls under "< 100" and
            ' gets major 10 and minor 5. Any maximum of 100 or more reaches Case Else with major
            ' 20 and minor 5.
            Select Case maxValue
                Case Is <= 5
                    SetTickTime(GetMajorTickStep(GetChartSettings(selectedOS.Defaults)), 1)
                    SetTickTime(GetMinorTickStep(GetChartSettings(selectedOS.Defaults)), 1)
                Case Is <= 10
                    SetTickTime(GetMajorTickStep(GetChartSettings(selectedOS.Defaults)), 1)
                    SetTickTime(GetMinorTickStep(GetChartSettings(selectedOS.Defaults)), 1)
                Case Is <= 20
                    SetTickTime(GetMajorTickStep(GetChartSettings(selectedOS.Defaults)), 1)
                    SetTickTime(GetMinorTickStep(GetChartSettings(selectedOS.Defaults)), 1)
                Case Is <= 50
                    SetTickTime(GetMajorTickStep(GetChartSettings(selectedOS.Defaults)), 5)
                    SetTickTime(GetMinorTickStep(GetChartSettings(selectedOS.Defaults)), 1)
                Case Is < 100
                    SetTickTime(GetMajorTickStep(GetChartSettings(selectedOS.Defaults)), 10)
                    SetTickTime(GetMinorTickStep(GetChartSettings(selectedOS.Defaults)), 5)
                Case Else
                    SetTickTime(GetMajorTickStep(GetChartSettings(selectedOS.Defaults)), 20)
                    SetTickTime(GetMinorTickStep(GetChartSettings(selectedOS.Defaults)), 5)
            End Select

            ' Each row becomes a resource keyed by its row number as text. The operations below
            ' pass the same CStr(m) key, which places each bar on its own row.
            For m = 1 To RowCount
                CreateResource4(selectedOS, CStr(m), Geometry.UiDefaults.LabelTexts(m))
            Next m

            planType = CType(CreateType3(selectedOS), GanttProperties.OperationType)
            ' Both fill-colour entries of each type get the same colour, so the three styles
            ' differ only in colour: orange, aqua and dark sea green.
            CType(GetFillColors(planType), Color())(0) = Color.Orange
            CType(GetFillColors(planType), Color())(1) = Color.Orange
            SetOperationShadowWidth(planType, 0)
            SetOperationHeight(planType, 1)
            SetOperationShadowWidth(planType, 0)

            progressType = CType(CreateType3(selectedOS), GanttProperties.OperationType)
            CType(GetFillColors(progressType), Color())(0) = Color.Aqua
            CType(GetFillColors(progressType), Color())(1) = Color.Aqua
            SetOperationShadowWidth(progressType, 0)
            SetOperationHeight(progressType, 1)
            SetOperationShadowWidth(progressType, 0)

            criticalType = CType(CreateType3(selectedOS), GanttProperties.OperationType)
            CType(GetFillColors(criticalType), Color())(0) = Color.DarkSeaGreen
            CType(GetFillColors(criticalType), Color())(1) = Color.DarkSeaGreen
            SetOperationShadowWidth(criticalType, 0)
            SetOperationHeight(criticalType, 1)
            SetOperationShadowWidth(criticalType, 0)

            ' Resources exist for every row, but a bar is drawn only when the row's deviation is
            ' below its value; equal or larger deviations leave that row empty. Any
            ' _predecessorCounts entry other than 1, 2 or 3 also draws nothing.
            For m = 1 To RowCount
                If _deviations(m) < _values(m) Then
                    If _predecessorCounts(m) = 1 Then
                        ' The bar runs from _deviations(m) to _values(m). Its caption joins
                        ' resource text, the row label and _criticalPath(m); for example,
                        ' deviation 2 and value 7 give a bar from 2 to 7.
                        CreateOperation4(selectedOS, CStr(m), CStr(m), CStr(m), CStr(GetResourceObject(181990)) & CStr(Geometry.UiDefaults.LabelTexts(m)) & CStr(GetResourceObject(182004)) & _criticalPath(m).ToString() & CStr(GetResourceObject(5740)), _deviations(m) * mK, _values(m) * mK, GetOperationTypeId(planType))
                        ' The axis ends 0.3 after the largest end value of the drawn rows so far,
                        ' e.g. 12 gives 12.3.
                        spanEnd = Math.Max(spanEnd, _values(m))
                        SetPomGanttTimeSpan(GetPomGanttChart(Me), spanEnd + 0.3)
                    ElseIf _predecessorCounts(m) = 2 Then
                        ' Its caption holds only resource text and the row label, without the
                        ' _criticalPath figure used by the other two styles.
                        CreateOperation4(selectedOS, CStr(m), CStr(m), CStr(m), GetResourceObject(182026) & Geometry.UiDefaults.LabelTexts(m), _deviations(m) * mK, _values(m) * mK, GetOperationTypeId(progressType))
                        spanEnd = Math.Max(spanEnd, _values(m))
                        SetPomGanttTimeSpan(GetPomGanttChart(Me), spanEnd + 0.3)
                    ElseIf _predecessorCounts(m) = 3 Then
                        ' This bar ends at deviation plus Geometry.UiDefaults.Factors(m), not at
                        ' _values(m), yet the axis span below still grows with _values(m). For
                        ' example, deviation 3 and factor 2 draw from 3 to 5 even when the value
                        ' is 9.
                        CreateOperation4(selectedOS, CStr(m), CStr(m), CStr(m), CStr(GetResourceObject(182040)) & CStr(Geometry.UiDefaults.LabelTexts(m)) & CStr(GetResourceObject(182004)) & _criticalPath(m).ToString() & CStr(GetResourceObject(5740)), _deviations(m) * mK, (_deviations(m) + Geometry.UiDefaults.Factors(m)) * mK, GetOperationTypeId(criticalType))
                        spanEnd = Math.Max(spanEnd, _values(m))
                        SetPomGanttTimeSpan(GetPomGanttChart(Me), spanEnd + 0.3)
                    End If
                End If
            Next m

            ' The chart is made visible only after every resource and operation exists, and the
            ' final refresh then draws them. Clearing selectedOS drops just this local reference;
            ' later calls reach the chart again through GetPomGanttChart.
            SetControlVisible(GetPomGanttChart(Me), True)
            selectedOS = Nothing

            RefreshGantt(GetPomGanttChart(Me))

        End Sub

        Public Sub RessourcenBelastung()
            Dim ib As Integer
            For ib = 1 To RowCount
            Next ib

        End Sub

        Private Sub OnExcelSaveClick(sender As Object, e As EventArgs)
            ' The grid the context menu was opened on is cast to C1FlexGrid, so this handler
            ' assumes the menu is only attached to such grids; the resource text is passed along
            ' with it.
            SaveGridAsExcel(CType(GetSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), GetResourceObject(2540))
        End Sub

        Private Sub OnPrintClick(sender As Object, e As EventArgs)
            ' Prints the same source grid as the save handler, passing the same resource text.
            PrintGrid(CType(GetSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), GetResourceObject(2540))
        End Sub

        Private Sub OnCopyClick(sender As Object, e As EventArgs)
            Dim gridRows As Integer
            Dim gridCols As Integer

            ' The source control's name is compared with three resource names to pick whose row
            ' and column counts are used.
            If CStr(GetControlName(GetSourceControl(GetContextMenuStrip1(Me)))) = CStr(GetResourceObject(32454)) Then
                gridRows = GetRowCount(GetRows(GetList2(Me)))
                gridCols = GetColumnCount(GetColumns(GetList2(Me)))
            ElseIf CStr(GetControlName(GetSourceControl(GetContextMenuStrip1(Me)))) = CStr(GetResourceObject(1318)) Then
                gridRows = GetRowCount(GetRows(GetGlsys(Me)))
                gridCols = GetColumnCount(GetColumns(GetGlsys(Me)))
            ElseIf CStr(GetControlName(GetSourceControl(GetContextMenuStrip1(Me)))) = CStr(GetResourceObject(4756)) Then
                gridRows = GetRowCount(GetRows(GetErgeb(Me)))
                gridCols = GetColumnCount(GetColumns(GetErgeb(Me)))
            End If

            ' If the name matches none of the three, gridRows and gridCols keep their default 0
            ' and CopyGrid receives 0 and 0. On a match, the sizes come from the named grid while
            ' the copy still reads from the menu's source control.
            CopyGrid(CType(GetSourceControl(GetContextMenuStrip1(Me)), C1FlexGrid), gridRows, gridCols)
        End Sub

    End Class
End Namespace
