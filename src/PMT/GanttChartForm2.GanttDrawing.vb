' Builds the form's Gantt chart from the schedule data held on the form. The single method works
' in a fixed order. It resets the control and sets chart-wide defaults: fonts, brushes, pens, hour
' units and tick steps. It then registers operation types and one resource row per item row, plus
' one extra row. Next it adds a bar for each scheduled position, a marker for each column on the
' extra row, and two boundary operations. The timeline length comes from _columnCount *
' _objectiveValue, and every colour choice branches on Geometry.UiDefaults.UseColors, with white
' or gray used for the monochrome case.
Imports PMT.GanttProperties

Namespace PMT
    Partial Public Class GanttChartForm2
        Inherits Form

        ''' <summary>
        ''' Rebuilds the whole chart on every call from _rowCount, _columnCount, _objectiveValue,
        ''' Position and the 1-based arrays ItemIndices, Labels, ResultCosts, SubtotalCosts,
        ''' _fixedFlags, Column4Values and ParentIndex, which must already be filled and sized for
        ''' these counts.
        ''' </summary>
        Public Sub gantt()
            Dim i As Integer
            Dim scale As Single
            Dim opType As OperationType
            Dim fixedType As OperationType
            Dim g As POMGantt
            Dim fontSize As Single
            Dim rowCount As Integer
            Dim span As Single
            Dim baseType As OperationType
            Dim fixedStyle As OperationType
            Dim normalStyle As OperationType
            Dim tip As String
            Dim fixedOp As Operation
            Dim op As Operation
            Dim parentOp As Operation

#Region "Settings"
            ' Reset and refresh come before any default is set, so the settings below are applied
            ' to the control after the reset.
            ResetGantt(GetGanttControl(Me))
            RefreshGantt(GetGanttControl(Me))
            ' Every start and end time below is multiplied by scale; at 1 the values are used
            ' unchanged.
            scale = 1
            g = DirectCast(GetGanttControl(Me), POMGantt)
            ' One objective-length slot per column; with 4 columns and an objective of 24 the span
            ' is 96 hours. It is widened again after all operations are added.
            SetGanttTimeSpan(g, _columnCount * _objectiveValue)
            SetTickStepLabelShift(GetChartMinorTickStep(GetGanttChart(g.Defaults)), 999999)
            SetOperationShadowWidth(GetGanttOperation(g.Defaults), 0)
            ' Hour units with the start date set to 0 mean the numeric start and end values passed
            ' to operations are hours from the chart's origin.
            SetChartUnits(GetGanttChart(g.Defaults), GanttProperties.DateUnits.Hours)
            SetTickStepDateFormat(GetChartMajorTickStep(GetGanttChart(g.Defaults)), ResolveLookupValue(21776))
            SetChartTickLabelSpacing(GetGanttChart(g.Defaults), 7)
            SetChartCaptionX(GetGanttChart(g.Defaults), ResolveLookupValue(173418))
            SetTickStepLabelShift(GetChartMajorTickStep(GetGanttChart(g.Defaults)), 0)
            SetChartAreaBrush(GetGanttChart(g.Defaults), GetWhiteBrush())
            SetChartCaptionY(GetGanttChart(g.Defaults), ResolveLookupValue(101486))
            SetArrowWidth(GetGanttChart(g.Defaults), 10)
            SetChartTickLengthX(GetGanttChart(g.Defaults), 4)
            ' The odd-period brush is shared from FlexGridHelpers.Context, and DirectCast throws
            ' InvalidCastException if that object is not a SolidBrush.
            SetChartOddPeriodBrush(GetGanttChart(g.Defaults), DirectCast(Helpers.FlexGridHelpers.Context, SolidBrush))
            SetChartEvenPeriodBrush(GetGanttChart(g.Defaults), DirectCast(GetWhiteBrush(), SolidBrush))
            SetResourceCapacityPen(GetSettingsResource(g.Defaults), GetYellowGreenPen())
            SetResourceLoadPen(GetSettingsResource(g.Defaults), GetRedPen())
            SetResourceLoadFormat(GetSettingsResource(g.Defaults), ResolveLookupValue(2254))
            SetResourceLoadBrush(GetSettingsResource(g.Defaults), GetRedBrush())
            SetResourceInvalidLoadPen(GetSettingsResource(g.Defaults), GetRedPen())
            SetResourceInvalidLoadBrush(GetSettingsResource(g.Defaults), GetRedBrush())
            SetOperationAllowDragging(GetGanttOperation(g.Defaults), POMGantt.DragTypes.NotAllowed)
            ' Each font copies the control's font name, style and unit and only changes the size:
            ' 10 for the axis captions, 9 for tick labels and Y labels.
            SetChartCaptionFontX(GetGanttChart(g.Defaults), New System.Drawing.Font(CStr(GetFontName(GetControlFont(g))), 10, GetFontStyle(GetControlFont(g)), GetFontUnit(GetControlFont(g))))
            SetChartCaptionFontY(GetGanttChart(g.Defaults), New System.Drawing.Font(CStr(GetFontName(GetControlFont(g))), 10, GetFontStyle(GetControlFont(g)), GetFontUnit(GetControlFont(g))))
            SetTickStepLabelFont(GetChartMajorTickStep(GetGanttChart(g.Defaults)), New System.Drawing.Font(CStr(GetFontName(GetControlFont(g))), 9, GetFontStyle(GetControlFont(g)), GetFontUnit(GetControlFont(g))))
            SetChartLabelFontY(GetGanttChart(g.Defaults), New System.Drawing.Font(CStr(GetFontName(GetControlFont(g))), 9, GetFontStyle(GetControlFont(g)), GetFontUnit(GetControlFont(g))))

            ' Caption size shrinks as rows grow: fewer than 5 rows gives 12, 5 to 9 rows gives 10,
            ' and 10 or more gives 8. fontSize is kept for the fixed operation type created later.
            rowCount = _rowCount
            If rowCount < 5 Then
                fontSize = 12
                SetOperationCaptionFont(GetGanttOperation(g.Defaults), New System.Drawing.Font(CStr(GetFontName(GetControlFont(g))), 12, GetFontStyle(GetControlFont(g)), GetFontUnit(GetControlFont(g))))
            ElseIf rowCount < 10 Then
                fontSize = 10
                SetOperationCaptionFont(GetGanttOperation(g.Defaults), New System.Drawing.Font(CStr(GetFontName(GetControlFont(g))), 10, GetFontStyle(GetControlFont(g)), GetFontUnit(GetControlFont(g))))
            Else
                fontSize = 8
                SetOperationCaptionFont(GetGanttOperation(g.Defaults), New System.Drawing.Font(CStr(GetFontName(GetControlFont(g))), 8, GetFontStyle(GetControlFont(g)), GetFontUnit(GetControlFont(g))))
            End If

            If Geometry.UiDefaults.UseColors Then
                ' The fill colour array is written in place, and both entries receive the same
                ' colour.
                DirectCast(GetOperationFillColors(GetGanttOperation(g.Defaults)), Color())(0) = GetBlueColor()
                DirectCast(GetOperationFillColors(GetGanttOperation(g.Defaults)), Color())(1) = GetBlueColor()
            Else
                ' The monochrome branch re-applies the period and area brushes already set above,
                ' then thins the minor grid pen to 0.1 and gives it an empty Color.
                DirectCast(GetOperationFillColors(GetGanttOperation(g.Defaults)), Color())(0) = GetWhiteColor()
                DirectCast(GetOperationFillColors(GetGanttOperation(g.Defaults)), Color())(1) = GetWhiteColor()
                SetChartEvenPeriodBrush(GetGanttChart(g.Defaults), DirectCast(GetWhiteBrush(), SolidBrush))
                SetChartOddPeriodBrush(GetGanttChart(g.Defaults), DirectCast(Helpers.FlexGridHelpers.Context, SolidBrush))
                SetChartAreaBrush(GetGanttChart(g.Defaults), GetWhiteBrush())
                SetPenWidth(GetTickStepGridPen(GetChartMinorTickStep(GetGanttChart(g.Defaults))), 0.1F)
                SetPenColor(GetTickStepGridPen(GetChartMinorTickStep(GetGanttChart(g.Defaults))), New Color())
            End If
#End Region

#Region " Scales "
            SetGanttStartDate(g, 0)
            span = _columnCount * _objectiveValue
            ' Tick steps follow the span. For example, 6 columns at 24 gives a span of 144, so the
            ' major step is 24 and the minor step is 1. The branches for spans up to 50 and under
            ' 200 set identical steps.
            If span <= 20 Then
                SetTickStepTime(GetChartMajorTickStep(GetGanttChart(g.Defaults)), 1)
                SetTickStepTime(GetChartMinorTickStep(GetGanttChart(g.Defaults)), 1)
            ElseIf span <= 50 Then
                SetTickStepTime(GetChartMajorTickStep(GetGanttChart(g.Defaults)), _objectiveValue)
                SetTickStepTime(GetChartMinorTickStep(GetGanttChart(g.Defaults)), 1)
            ElseIf span < 200 Then
                SetTickStepTime(GetChartMajorTickStep(GetGanttChart(g.Defaults)), _objectiveValue)
                SetTickStepTime(GetChartMinorTickStep(GetGanttChart(g.Defaults)), 1)
            ElseIf span < 500 Then
                SetTickStepTime(GetChartMajorTickStep(GetGanttChart(g.Defaults)), _objectiveValue)
                SetTickStepTime(GetChartMinorTickStep(GetGanttChart(g.Defaults)), _objectiveValue / 2)
            ElseIf span < 1000 Then
                SetTickStepTime(GetChartMajorTickStep(GetGanttChart(g.Defaults)), _objectiveValue)
                SetTickStepTime(GetChartMinorTickStep(GetGanttChart(g.Defaults)), _objectiveValue)
            Else
                ' Spans of 1000 or more use a major step of two objective slots, so labels do not
                ' crowd.
                SetTickStepTime(GetChartMajorTickStep(GetGanttChart(g.Defaults)), _objectiveValue * 2)
                SetTickStepTime(GetChartMinorTickStep(GetGanttChart(g.Defaults)), _objectiveValue)
            End If
#End Region

#Region "Operation Properties"
            ' This type is yellow, or white in monochrome, at half height. Only the local
            ' reference is cleared after it is configured.
            baseType = DirectCast(CreateGanttType(g), OperationType)
            If Geometry.UiDefaults.UseColors Then
                DirectCast(GetOperationFillColors(baseType), Color())(0) = GetYellowColor()
                DirectCast(GetOperationFillColors(baseType), Color())(1) = GetYellowColor()
            Else
                DirectCast(GetOperationFillColors(baseType), Color())(0) = GetWhiteColor()
                DirectCast(GetOperationFillColors(baseType), Color())(1) = GetWhiteColor()
            End If
            SetOperationHeight(baseType, 0.5F)
            SetOperationShadowWidth(baseType, 0)
            baseType = Nothing

            ' fixedType is kept because its type id is passed when creating fixed operations.
            ' fixedStyle is the reference used to configure it, with unrestricted dragging unlike
            ' the NotAllowed default.
            fixedType = DirectCast(CreateGanttType(g), OperationType)
            fixedStyle = fixedType
            ' The caption font is rebuilt from the type's current caption font, swapping only the
            ' size for the row-dependent fontSize.
            SetOperationCaptionFont(fixedStyle, New System.Drawing.Font(CStr(GetFontName(GetOperationCaptionFont(fixedStyle))), fontSize, GetFontStyle(GetOperationCaptionFont(fixedStyle)), GetFontUnit(GetOperationCaptionFont(fixedStyle))))
            If Geometry.UiDefaults.UseColors Then
                DirectCast(GetOperationFillColors(fixedStyle), Color())(0) = GetRedColor()
                DirectCast(GetOperationFillColors(fixedStyle), Color())(1) = GetRedColor()
            Else
                DirectCast(GetOperationFillColors(fixedStyle), Color())(0) = GetLightGrayColor()
                DirectCast(GetOperationFillColors(fixedStyle), Color())(1) = GetLightGrayColor()
            End If
            SetOperationAllowDragging(fixedStyle, POMGantt.DragTypes.UnRestricted)
            SetOperationHeight(fixedStyle, 1)
            SetOperationShadowWidth(fixedStyle, 0)
            fixedStyle = Nothing

            ' Resource keys are the row numbers as text, and captions use the same lookup format
            ' applied to resource load labels. Row _rowCount + 1 is an extra resource that later
            ' holds the column markers and the boundary operations.
            For i = 1 To _rowCount
                CreateGanttResource(g, IntToText(i), FormatValue(i, ResolveLookupValue(2254)))
            Next i
            CreateGanttResource(g, IntToText(_rowCount + 1), ResolveLookupValue(212782))

            ' opType supplies the type id for every normal bar; normalStyle is the reference used
            ' to configure it.
            opType = DirectCast(CreateGanttType(g), OperationType)
            normalStyle = opType
            If Geometry.UiDefaults.UseColors Then
                DirectCast(GetOperationFillColors(normalStyle), Color())(0) = GetLimeColor()
                DirectCast(GetOperationFillColors(normalStyle), Color())(1) = GetLimeColor()
            Else
                DirectCast(GetOperationFillColors(normalStyle), Color())(0) = GetWhiteColor()
                DirectCast(GetOperationFillColors(normalStyle), Color())(1) = GetWhiteColor()
            End If
            SetOperationHeight(normalStyle, 1)
            SetOperationShadowWidth(normalStyle, 0)
            normalStyle = Nothing
#End Region

#Region " Adding Operations "
            ' Each position i is drawn on resource ItemIndices(i), starting at ResultCosts(i) and
            ' ending at SubtotalCosts(i), both multiplied by scale.
            For i = 1 To Position
                tip = ""
                tip = CStr(ConcatStrings(ResolveLookupValue(212798), i.ToString()))
                tip = CStr(ConcatStrings(ResolveLookupValue(6552), ItemIndices(i).ToString()))
                ' The label is appended only when present, so a Nothing label leaves that part out
                ' of the text.
                If Labels(i) IsNot Nothing Then
                    tip = CStr(ConcatThreeStrings(tip, ResolveLookupValue(212808), ConvertToText(Labels(i))))
                End If
                tip = CStr(ConcatThreeStrings(tip, ", CAJAS PIENSO: ", ResultCosts(i).ToString()))

                ' There are three cases. A flag other than 1 gives a normal bar captioned with the
                ' label. A flag of 1 with a nonzero Column4Values entry for the item gives a fixed
                ' bar with a lookup caption. A flag of 1 with a zero entry adds no operation for
                ' that position.
                If _fixedFlags(i) <> 1 Then
                    op = DirectCast(CreateGanttOperation(g, IntToText(i), IntToText(ItemIndices(i)), IntToText(i), Labels(i), ResultCosts(i) * scale, SubtotalCosts(i) * scale, GetOperationTypeId(opType)), Operation)
                    ' Each bar gets its own new properties object, so the colour set next applies
                    ' to this bar only.
                    SetOperationStyle(op, New GanttProperties.OperationProperties())
                    If Geometry.UiDefaults.UseColors Then
                        ' The palette is indexed by the item index, so ItemIndices(i) must lie
                        ' within the palette array or an IndexOutOfRangeException is raised.
                        DirectCast(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = DirectCast(Helpers.FlexGridHelpers.Palette, Color())(ItemIndices(i))
                        DirectCast(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = DirectCast(Helpers.FlexGridHelpers.Palette, Color())(ItemIndices(i))
                    Else
                        DirectCast(GetOperationFillColors(GetOperationStyle(op)), Color())(0) = GetWhiteColor()
                        DirectCast(GetOperationFillColors(GetOperationStyle(op)), Color())(1) = GetWhiteColor()
                    End If
                    SetOperationShadowWidth(GetOperationStyle(op), 0)
                    op = Nothing
                ElseIf Column4Values(ItemIndices(i)) <> 0 Then
                    ' The fixed bar uses fixedType's id but overrides its colour per operation:
                    ' red with colours enabled, white otherwise.
                    fixedOp = DirectCast(CreateGanttOperation(g, IntToText(i), IntToText(ItemIndices(i)), IntToText(i), ResolveLookupValue(55072), ResultCosts(i) * scale, SubtotalCosts(i) * scale, GetOperationTypeId(fixedType)), Operation)
                    SetOperationStyle(fixedOp, New GanttProperties.OperationProperties())
                    If Geometry.UiDefaults.UseColors Then
                        DirectCast(GetOperationFillColors(GetOperationStyle(fixedOp)), Color())(0) = GetRedColor()
                        DirectCast(GetOperationFillColors(GetOperationStyle(fixedOp)), Color())(1) = GetRedColor()
                    Else
                        DirectCast(GetOperationFillColors(GetOperationStyle(fixedOp)), Color())(0) = GetWhiteColor()
                        DirectCast(GetOperationFillColors(GetOperationStyle(fixedOp)), Color())(1) = GetWhiteColor()
                    End If
                    SetOperationShadowWidth(GetOperationStyle(fixedOp), 0)
                    fixedOp = Nothing
                End If
            Next i

            ' Column marker keys continue after the position keys, as Position + i, so they never
            ' collide with the keys 1 to Position. Each marker runs from one tenth of a slot
            ' before the column's end up to that end: with an objective of 24, column 2 spans 45.6
            ' to 48.
            For i = 1 To _columnCount
                parentOp = g.CreateOperation(CStr(IntToText(Position + i)), CStr(IntToText(_rowCount + 1)), CStr(IntToText(Position + i)), CStr(FormatValue(ParentIndex(i), "")), (_objectiveValue * i - _objectiveValue / 10) * scale, _objectiveValue * i * scale)
                SetOperationStyle(parentOp, New GanttProperties.OperationProperties())
                If Geometry.UiDefaults.UseColors Then
                    ' The marker colour comes from the palette at ParentIndex(i), and the same
                    ' index also supplies the marker's caption.
                    DirectCast(GetOperationFillColors(GetOperationStyle(parentOp)), Color())(0) = DirectCast(Helpers.FlexGridHelpers.Palette, Color())(ParentIndex(i))
                    DirectCast(GetOperationFillColors(GetOperationStyle(parentOp)), Color())(1) = DirectCast(Helpers.FlexGridHelpers.Palette, Color())(ParentIndex(i))
                Else
                    DirectCast(GetOperationFillColors(GetOperationStyle(parentOp)), Color())(0) = GetWhiteColor()
                    DirectCast(GetOperationFillColors(GetOperationStyle(parentOp)), Color())(1) = GetWhiteColor()
                End If
                SetOperationShadowWidth(GetOperationStyle(parentOp), 0)
                SetOperationHeight(GetOperationStyle(parentOp), 0.5F)
                parentOp = Nothing
            Next i

            ' Two boundary operations go on the extra row with the next two keys. The first spans
            ' 0 to 0.1, and the second starts a tenth of a slot past the last column with a 0.001
            ' width: for 4 columns at 24 that is 98.4 to 98.401.
            g.CreateOperation(CStr(IntToText(Position + _columnCount + 1)), CStr(IntToText(_rowCount + 1)), "", "", 0, 0.1)
            Dim endOp As Operation = g.CreateOperation(CStr(IntToText(Position + _columnCount + 2)), CStr(IntToText(_rowCount + 1)), "", "", (_columnCount + 0.1) * _objectiveValue, (_columnCount + 0.1) * _objectiveValue + 0.001)
            SetOperationStyle(endOp, New GanttProperties.OperationProperties())
            ' A zero height keeps the end boundary operation from drawing a visible bar.
            SetOperationHeight(GetOperationStyle(endOp), 0)
#End Region

            SetControlVisible(GetGanttControl(Me), True)
            g = Nothing
            ' The span is widened to two extra slots so the end boundary at (_columnCount + 0.1)
            ' slots falls inside the view: 4 columns at 24 gives 144 instead of 96. The control is
            ' fetched again here because g has already been cleared.
            SetGanttTimeSpan(GetGanttControl(Me), (_columnCount + 2) * _objectiveValue)
            SetControlVisible(GetGanttControl(Me), True)
            RefreshGantt(GetGanttControl(Me))
        End Sub
    End Class
End Namespace
