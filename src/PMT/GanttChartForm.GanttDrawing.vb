' Draws a Gantt chart from two matrices indexed by order and period, and handles number edits
' typed into the grid. gantt sets the chart's default styles, fonts and tick steps, adds one
' resource row per period, and then adds a bar for each order and period where the capacity value
' is above the cost value. ValidateCellEdit checks the typed text and stores it in Values or in
' ColumnFactors. It then clears the list control and resets and refreshes the chart; it does not
' call gantt. Both methods use _rowCount as the number of period rows.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class GanttChartForm
        Inherits Form
        ''' <summary>
        ''' These three fonts are built only while _captionFont is Nothing, so they are created on
        ''' the first call to gantt and reused on later calls.
        ''' </summary>
        Dim _captionFont As System.Drawing.Font
        Dim _axisCaptionFont As System.Drawing.Font
        Dim _tickLabelFont As System.Drawing.Font

        ''' <summary>
        ''' Reads _capacityMatrix and _costMatrix for the orders listed in _orderIndices(1 to
        ''' _currentIndex2) over periods 1 to _rowCount, so those fields must be filled before this
        ''' runs.
        ''' </summary>
        Public Sub gantt()
            Dim index, period, operationCount As Integer
            Dim scale As Single
            Dim operationType As GanttProperties.OperationType
            Dim chart As POMGantt
            Dim span As Single
            Dim startValue, endValue As Single
            Dim currentOperation As Operation

            ResetGantt(GetPomGantt(Me))
            RefreshGantt(GetPomGantt(Me))
            ' Each bar's start and end are multiplied by scale; at 1 the bar times equal the
            ' matrix values.
            scale = 1.0!
            chart = GetPomGantt(Me)

            SetTickLabelShift(GetMajorTickStep(GetChartProperties(chart.Defaults)), 99999.0!)
            SetTickDateFormat(GetMinorTickStep(GetChartProperties(chart.Defaults)), GetLookupItem(21776))
            SetShadowWidth(GetOperation(chart.Defaults), 0.0!)
            ' Hours are the chart unit, so a matrix value such as 7 is placed seven hours along
            ' the axis.
            SetChartUnits(GetChartProperties(chart.Defaults), GanttProperties.DateUnits.Hours)
            SetTickDateFormat(GetMajorTickStep(GetChartProperties(chart.Defaults)), GetLookupItem(2248))
            SetTickLabelSpacing(GetChartProperties(chart.Defaults), 7.0!)
            SetCaptionX(GetChartProperties(chart.Defaults), Localization.SharedState.XAxisCaption)
            SetChartAreaBrush(GetChartProperties(chart.Defaults), WhiteBrush())
            SetCaptionY(GetChartProperties(chart.Defaults), Localization.SharedState.YAxisCaption)
            SetArrowWidth(GetChartProperties(chart.Defaults), 10.0!)
            SetTickLengthX(GetChartProperties(chart.Defaults), 4.0!)
            SetOddPeriodBrush(GetChartProperties(chart.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
            SetEvenPeriodBrush(GetChartProperties(chart.Defaults), CType(WhiteBrush(), SolidBrush))
            SetCapacityPen(GetResource(chart.Defaults), YellowGreenPen())
            SetLoadPen(GetResource(chart.Defaults), RedPen())
            SetLoadFormat(GetResource(chart.Defaults), GetLookupItem(2254))
            If _captionFont Is Nothing Then
                ' All three fonts take the name, style and unit of the chart control's own font.
                ' Only the size differs: 12 for operation captions, 10 for axis captions and 9 for
                ' tick labels.
                _captionFont = New Font(CStr(GetFontName(GetControlFont(chart))), 12.0!, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart)))
                _axisCaptionFont = New Font(CStr(GetFontName(GetControlFont(chart))), 10.0!, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart)))
                _tickLabelFont = New Font(CStr(GetFontName(GetControlFont(chart))), 9.0!, GetFontStyle(GetControlFont(chart)), GetFontUnit(GetControlFont(chart)))
            End If
            SetOperationCaptionFont(GetOperation(chart.Defaults), _captionFont)
            SetLoadBrush(GetResource(chart.Defaults), RedBrush())
            SetInvalidLoadPen(GetResource(chart.Defaults), RedPen())
            SetInvalidLoadBrush(GetResource(chart.Defaults), RedBrush())
            SetAllowDragging(GetOperation(chart.Defaults), POMGantt.DragTypes.NotAllowed)
            SetCaptionFontX(GetChartProperties(chart.Defaults), _axisCaptionFont)
            SetCaptionFontY(GetChartProperties(chart.Defaults), _axisCaptionFont)
            SetTickLabelFont(GetMajorTickStep(GetChartProperties(chart.Defaults)), _tickLabelFont)
            SetTickLabelFont(GetMinorTickStep(GetChartProperties(chart.Defaults)), _tickLabelFont)
            SetLabelFontY(GetChartProperties(chart.Defaults), _tickLabelFont)

            ' With colors off, white replaces the blue operation fill and the odd-period brush set
            ' above, and the minor grid pen is made thin.
            If Geometry.UiDefaults.UseColors Then
                CType(GetFillColors(GetOperation(chart.Defaults)), Color())(0) = BlueColor()
                CType(GetFillColors(GetOperation(chart.Defaults)), Color())(1) = BlueColor()
            Else
                CType(GetFillColors(GetOperation(chart.Defaults)), Color())(0) = GetWhiteColor()
                CType(GetFillColors(GetOperation(chart.Defaults)), Color())(1) = GetWhiteColor()
                SetEvenPeriodBrush(GetChartProperties(chart.Defaults), CType(WhiteBrush(), SolidBrush))
                SetOddPeriodBrush(GetChartProperties(chart.Defaults), CType(WhiteBrush(), SolidBrush))
                SetChartAreaBrush(GetChartProperties(chart.Defaults), WhiteBrush())
                SetPenWidth(GetGridPen(GetMinorTickStep(GetChartProperties(chart.Defaults))), 0.1!)
                SetPenColor(GetGridPen(GetMinorTickStep(GetChartProperties(chart.Defaults))), Nothing)
            End If

            SetGanttStartDate(chart, 0.0)

            ' The tick steps are chosen from the capacity of the last listed order
            ' (_orderIndices(_currentIndex2)) in row _rowCount. For example, a span of 35 falls in
            ' the third band, giving major ticks every 5 hours and minor ticks every hour. A span
            ' of exactly 100 fails the strict "< 100" test, so it gets major 20 and minor 4.
            span = GetMatrixValue(_capacityMatrix, _orderIndices(_currentIndex2), _rowCount)
            If span <= 10.0! Then
                SetTickTime(GetMajorTickStep(GetChartProperties(chart.Defaults)), 1.0!)
                SetTickTime(GetMinorTickStep(GetChartProperties(chart.Defaults)), 1.0!)
            ElseIf span <= 20.0! Then
                SetTickTime(GetMajorTickStep(GetChartProperties(chart.Defaults)), 1.0!)
                SetTickTime(GetMinorTickStep(GetChartProperties(chart.Defaults)), 1.0!)
            ElseIf span <= 50.0! Then
                SetTickTime(GetMajorTickStep(GetChartProperties(chart.Defaults)), 5.0!)
                SetTickTime(GetMinorTickStep(GetChartProperties(chart.Defaults)), 1.0!)
            ElseIf span < 100.0! Then
                SetTickTime(GetMajorTickStep(GetChartProperties(chart.Defaults)), 10.0!)
                SetTickTime(GetMinorTickStep(GetChartProperties(chart.Defaults)), 1.0!)
            ElseIf span < 200.0! Then
                SetTickTime(GetMajorTickStep(GetChartProperties(chart.Defaults)), 20.0!)
                SetTickTime(GetMinorTickStep(GetChartProperties(chart.Defaults)), 4.0!)
            Else
                SetTickTime(GetMajorTickStep(GetChartProperties(chart.Defaults)), 20.0!)
                SetTickTime(GetMinorTickStep(GetChartProperties(chart.Defaults)), 4.0!)
            End If

            ' Each period gets a resource whose key is its number as text, with a caption that
            ' joins a lookup text and the number. Bars below pass IntToText(period) as their
            ' resource key, which places each bar on its period's row.
            For index = 1 To _rowCount
                CreateResourceItem(chart, IntToText(index), ConcatStrings(GetLookupItem(115708), index.ToString()))
            Next

            ' The bars below are created with this type's id: a lime fill, height 1 and no shadow.
            ' Each bar's own style then replaces the fill colour.
            operationType = CreateOperationType(chart)
            CType(GetFillColors(operationType), Color())(0) = LimeColor()
            CType(GetFillColors(operationType), Color())(1) = LimeColor()
            SetOperationHeight(operationType, 1.0!)
            SetShadowWidth(operationType, 0.0!)

            Dim secondType As Object = CreateOperationType(chart)
            CType(GetFillColors(secondType), Color())(0) = AquamarineColor()
            CType(GetFillColors(secondType), Color())(1) = AquamarineColor()
            SetOperationHeight(secondType, 1.0!)
            SetShadowWidth(secondType, 0.0!)

            ' operationCount is raised just before a bar is built, giving each bar a distinct text
            ' key: 1, 2, 3 and so on.
            operationCount = 0
            For period = 1 To _rowCount
                For index = 1 To _currentIndex2
                    Try
                        ' A bar is drawn only when capacity exceeds cost for that order and
                        ' period. It runs from cost to capacity hours (start and completion
                        ' time), so cost 3 and capacity 7 gives a bar from 3 to 7.
                        If GetMatrixValue(_capacityMatrix, _orderIndices(index), period) - GetMatrixValue(_costMatrix, _orderIndices(index), period) > 0.0! Then
                            operationCount += 1
                            startValue = GetMatrixValue(_costMatrix, _orderIndices(index), period)
                            endValue = GetMatrixValue(_capacityMatrix, _orderIndices(index), period)
                            ' The arguments are the bar key, the period's resource key, the loop
                            ' position and order number as text, then the scaled start (cost) and
                            ' end (capacity), then the operation type id.
                            currentOperation = CreateOperationItem(chart, IntToText(operationCount), IntToText(period), IntToText(index), _orderIndices(index).ToString(), startValue * scale, endValue * scale, GetOperationTypeId(operationType))
                            ' Each bar gets its own OperationProperties object, so setting its
                            ' fill does not touch the shared type or the other bars.
                            SetOperationStyle(currentOperation, New GanttProperties.OperationProperties())
                            If Geometry.UiDefaults.UseColors Then
                                ' The palette is indexed by the order number, not the loop
                                ' position, so an order keeps the same colour in every period. For
                                ' example, order 4 always uses Palette(4).
                                CType(GetFillColors(GetOperationStyle(currentOperation)), Color())(0) = CType(Helpers.FlexGridHelpers.Palette, Color())(_orderIndices(index))
                                CType(GetFillColors(GetOperationStyle(currentOperation)), Color())(1) = CType(Helpers.FlexGridHelpers.Palette, Color())(_orderIndices(index))
                            Else
                                CType(GetFillColors(GetOperationStyle(currentOperation)), Color())(0) = GetWhiteColor()
                                CType(GetFillColors(GetOperationStyle(currentOperation)), Color())(1) = GetWhiteColor()
                            End If
                            SetShadowWidth(GetOperationStyle(currentOperation), 0.0!)
                            currentOperation = Nothing
                        End If
                    Catch ex As Exception
                        ' A bar that cannot be built is left out, as in the SVG report, and the
                        ' chart is still shown.
                    End Try
                Next
            Next

            ' The control is made visible and refreshed only after every bar has been added.
            SetControlVisible(GetPomGantt(Me), True)
            chart = Nothing
            RefreshGantt(GetPomGantt(Me))
        End Sub

        ''' <summary>
        ''' Edits are checked only in columns 1 to _fixedRows and in rows up to _rowCount + 2; cells
        ''' outside that range pass with no check. Rows up to _rowCount write Values at (row,
        ''' column). The rows below write the factor for that column. For example, with _rowCount 5,
        ''' typing 1.5 in row 6, column 2 sets ColumnFactors(2) to 1.5.
        ''' </summary>
        Private Sub ValidateCellEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs) Handles _glsysGrid.ValidateEdit
            Dim value As Single
            If GetValidateEditColumn(e) > 0 And GetValidateEditColumn(e) <= _fixedRows And GetValidateEditRow(e) <= _rowCount + 2 Then
                If IsNumericValue(GetControlText(GetGridEditor(GetGlsys(Me)))) Then
                    value = ParseFloat(GetControlText(GetGridEditor(GetGlsys(Me))))
                    ' Negative numbers and non-numeric text both reach the message below: the
                    ' editor text is blanked and the edit is cancelled.
                    If value >= 0.0! Then
                        If GetValidateEditRow(e) > _rowCount Then
                            ColumnFactors(GetValidateEditColumn(e)) = value
                        Else
                            SetMatrixValue(Values, GetValidateEditRow(e), GetValidateEditColumn(e), value)
                        End If
                        ' After a value is stored, the list is cleared and the chart is reset and
                        ' refreshed. Return then skips the error path.
                        ClearGrid(GetListControl(Me))
                        ResetGantt(GetPomGantt(Me))
                        RefreshGantt(GetPomGantt(Me))
                        Return
                    End If
                End If
                ShowMessageBox(GetLookupItem(61152), MsgBoxStyle.Critical, GetFormText(Me))
                SetControlText(GetGridEditor(GetGlsys(Me)), "")
                SetValidateEditCancel(e, True)
            End If
        End Sub
    End Class
End Namespace
