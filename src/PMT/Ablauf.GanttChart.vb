' Builds the form's Gantt chart from per-column arrays. It clears the chart control and sets its
' default axis, resource, font and colour settings. It then adds one resource and one bar per
' column, plus extra bars derived from comparisons between those arrays. Each per-column value is
' read through _indexBuffer, so column j uses the data stored at _indexBuffer(j), and _columnCount
' sets how many columns are drawn. The control is reset and refreshed before configuration, and is
' refreshed again and made visible only after every operation has been added.
Imports System.Drawing.Drawing2D

Namespace PMT
    Partial Public Class Ablauf
        Inherits Form

#Region "Gantt Chart"
        ''' <summary>
        ''' Uses no parameters. It reads _columnCount, _indexBuffer, _rowHeights, _cellWidths,
        ''' _minWidths and _cellOffsets, and expects _indexBuffer to hold valid indexes for
        ''' positions 1 through _columnCount.
        ''' </summary>
        Sub Ganttchart()
            Dim sng_HourCoeff As Single
            Dim Liste As POMGantt
            Dim Gantt As POMGantt
            Dim lng_i, lng_j As Long
            Dim kprod As Integer
            Dim tmpOP As GanttProperties.OperationType
            Dim tmpOP_Kunde As GanttProperties.OperationType
            Dim tmpOP_Belastung As GanttProperties.OperationType
            Dim tmpOP_Belastung_Kunde As GanttProperties.OperationType

            ' Clearing and redrawing first means that a second call rebuilds the chart from
            ' scratch rather than adding to bars already shown.
            ResetGantt(GetPomGantt1(Me))
            RefreshGantt(GetPomGantt1(Me))
            ' Every start and end time below is multiplied by this factor, so at 1.0 the array
            ' values become chart hours unchanged.
            sng_HourCoeff = 1.0F
            Liste = CType(GetPomGantt1(Me), POMGantt)
            ' The shared Context brush is set to white here and then cast to SolidBrush for the
            ' odd period brush, so odd and even periods both come out white.
            Helpers.FlexGridHelpers.Context = GetWhiteBrush()

            'Zeitachse
            SetTickLabelShift(GetChartMajorTickStep(GetGanttChart(Liste.Defaults)), 99999.0F)
            SetTickDateFormat(GetChartMinorTickStep(GetGanttChart(Liste.Defaults)), "")
            SetTickTime(GetChartMajorTickStep(GetGanttChart(Liste.Defaults)), 5.0F)
            SetChartPadding(GetGanttChart(CType(GetPomGantt1(Me), POMGantt).Defaults), 27.0F)
            SetChartSpacing(GetGanttChart(CType(GetPomGantt1(Me), POMGantt).Defaults), 27.0F)
            SetOperationShadowWidth(GetGanttOperation(Liste.Defaults), 0.0F)
            SetOperationAllowDragging(GetGanttOperation(Liste.Defaults), POMGantt.DragTypes.UnRestricted)
            SetChartUnits(GetGanttChart(Liste.Defaults), GanttProperties.DateUnits.Hours)
            SetTickDateFormat(GetChartMajorTickStep(GetGanttChart(Liste.Defaults)), GetResourceObject(21776))
            SetChartTickLabelSpacing(GetGanttChart(Liste.Defaults), 7.0F)
            SetChartCaptionX(GetGanttChart(Liste.Defaults), Localization.SharedState.CaptionX)
            SetTickLabelShift(GetChartMajorTickStep(GetGanttChart(Liste.Defaults)), 0.0F)
            SetChartAreaBrush(GetGanttChart(Liste.Defaults), GetWhiteBrush())
            SetChartCaptionY(GetGanttChart(Liste.Defaults), Localization.SharedState.CaptionY)
            SetChartArrowWidth(GetGanttChart(Liste.Defaults), 10.0F)
            SetChartTickLengthX(GetGanttChart(Liste.Defaults), 4.0F)
            ' This cast needs Context to still hold the SolidBrush assigned above; an object of
            ' another type stored there would make CType fail.
            SetChartOddPeriodBrush(GetGanttChart(Liste.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
            SetChartEvenPeriodBrush(GetGanttChart(Liste.Defaults), CType(GetWhiteBrush(), SolidBrush))

            'Ressourcen
            SetResourceCapacityPen(GetGanttResource(Liste.Defaults), GetYellowGreenPen())
            SetResourceLoadPen(GetGanttResource(Liste.Defaults), GetRedPen())
            SetResourceLoadFormat(GetGanttResource(Liste.Defaults), GetResourceObject(2254))
            SetResourceLoadBrush(GetGanttResource(Liste.Defaults), GetRedBrush())
            SetResourceInvalidLoadPen(GetGanttResource(Liste.Defaults), GetRedPen())
            SetResourceInvalidLoadBrush(GetGanttResource(Liste.Defaults), GetRedBrush())
            SetOperationAllowDragging(GetGanttOperation(Liste.Defaults), POMGantt.DragTypes.NotAllowed)

            'Schriften
            SetChartCaptionFontX(GetGanttChart(Liste.Defaults), New Font(CStr(GetFontName(GetControlFont(Liste))), 10.0F, GetFontStyle(GetControlFont(Liste)), GetFontUnit(GetControlFont(Liste))))
            SetChartCaptionFontY(GetGanttChart(Liste.Defaults), New Font(CStr(GetFontName(GetControlFont(Liste))), 10.0F, GetFontStyle(GetControlFont(Liste)), GetFontUnit(GetControlFont(Liste))))
            SetTickStepLabelFont(GetChartMajorTickStep(GetGanttChart(Liste.Defaults)), New Font(CStr(GetFontName(GetControlFont(Liste))), 9.0F, GetFontStyle(GetControlFont(Liste)), GetFontUnit(GetControlFont(Liste))))
            SetTickStepLabelFont(GetChartMinorTickStep(GetGanttChart(Liste.Defaults)), New Font(CStr(GetFontName(GetControlFont(Liste))), 9.0F, GetFontStyle(GetControlFont(Liste)), GetFontUnit(GetControlFont(Liste))))
            SetChartLabelFontY(GetGanttChart(Liste.Defaults), New Font(CStr(GetFontName(GetControlFont(Liste))), 9.0F, GetFontStyle(GetControlFont(Liste)), GetFontUnit(GetControlFont(Liste))))

            ' Operation caption size shrinks as columns are added: fewer than 5 columns gives 12
            ' points, 5 to 9 gives 10 points, and 10 or more gives 8 points.
            kprod = _columnCount
            If kprod < 5 Then
                SetOperationCaptionFont(GetGanttOperation(Liste.Defaults), New Font(CStr(GetFontName(GetControlFont(Liste))), 12.0F, GetFontStyle(GetControlFont(Liste)), GetFontUnit(GetControlFont(Liste))))
            ElseIf kprod < 10 Then
                SetOperationCaptionFont(GetGanttOperation(Liste.Defaults), New Font(CStr(GetFontName(GetControlFont(Liste))), 10.0F, GetFontStyle(GetControlFont(Liste)), GetFontUnit(GetControlFont(Liste))))
            Else
                SetOperationCaptionFont(GetGanttOperation(Liste.Defaults), New Font(CStr(GetFontName(GetControlFont(Liste))), 8.0F, GetFontStyle(GetControlFont(Liste)), GetFontUnit(GetControlFont(Liste))))
            End If

            'Farben
            If Not Geometry.UiDefaults.UseColors Then
                ' Without colours, both entries of the default fill colour array are set to white
                ' and the minor grid pen gets a 0.1 width; with colours, both become cyan.
                CType(GetOperationFillColors(GetGanttOperation(Liste.Defaults)), Color())(0) = GetWhiteColor()
                CType(GetOperationFillColors(GetGanttOperation(Liste.Defaults)), Color())(1) = GetWhiteColor()
                SetChartEvenPeriodBrush(GetGanttChart(Liste.Defaults), CType(GetWhiteBrush(), SolidBrush))
                SetChartOddPeriodBrush(GetGanttChart(Liste.Defaults), CType(Helpers.FlexGridHelpers.Context, SolidBrush))
                SetChartAreaBrush(GetGanttChart(Liste.Defaults), GetWhiteBrush())
                SetPenWidth(GetTickStepGridPen(GetChartMinorTickStep(GetGanttChart(Liste.Defaults))), 0.1F)
                SetPenColor(GetTickStepGridPen(GetChartMinorTickStep(GetGanttChart(Liste.Defaults))), Nothing)
            Else
                CType(GetOperationFillColors(GetGanttOperation(Liste.Defaults)), Color())(0) = GetCyanColor()
                CType(GetOperationFillColors(GetGanttOperation(Liste.Defaults)), Color())(1) = GetCyanColor()
            End If

            ' The chart starts at zero, so every bar time below is an offset from that origin
            ' rather than a calendar date.
            SetGanttStartDate(Liste, 0.0)
            ' The threshold reads the last column in _indexBuffer order. If that value is 10 or
            ' less, ticks fall every 1 unit; otherwise they fall every 5 units. Either way, the
            ' span runs to the latest date the control reports.
            If _minWidths(_indexBuffer(_columnCount)) <= 10.0F Then
                SetGanttTimeSpan(Liste, GetLatestDate(Liste))
                SetTickTime(GetChartMajorTickStep(GetGanttChart(Liste.Defaults)), 1.0F)
                SetTickTime(GetChartMinorTickStep(GetGanttChart(Liste.Defaults)), 1.0F)
            Else
                SetGanttTimeSpan(Liste, GetLatestDate(Liste))
                SetTickTime(GetChartMajorTickStep(GetGanttChart(Liste.Defaults)), 5.0F)
                SetTickTime(GetChartMinorTickStep(GetGanttChart(Liste.Defaults)), 5.0F)
            End If
            SetPenDashStyle(GetTickStepGridPen(GetChartMinorTickStep(GetGanttChart(Liste.Defaults))), DashStyle.Solid)

            'Ressourcen erfassen
            For lng_i = 1 To _columnCount
                ' Resources get the names 1 to _columnCount, matching the column numbers that the
                ' operations below pass as their resource text.
                CreateResourceByName(Liste, ConvertLongToText(lng_i))
            Next
            ' Only the local reference is dropped; the control itself is fetched again on the next
            ' line.
            Liste = Nothing

            Gantt = CType(GetPomGantt1(Me), POMGantt)

            'Operationstypen
            tmpOP = CType(CreateGanttType(Gantt), GanttProperties.OperationType)
            ' Three bar types are built in the same way. Each becomes white when colours are off,
            ' and otherwise yellow, light green or red. Their heights are 0.5, 0.2 and 0.5.
            If Not Geometry.UiDefaults.UseColors Then
                CType(GetOperationFillColors(tmpOP), Color())(0) = GetWhiteColor()
                CType(GetOperationFillColors(tmpOP), Color())(1) = GetWhiteColor()
            Else
                CType(GetOperationFillColors(tmpOP), Color())(0) = GetYellowColor()
                CType(GetOperationFillColors(tmpOP), Color())(1) = GetYellowColor()
            End If
            SetOperationHeight(tmpOP, 0.5F)
            SetOperationShadowWidth(tmpOP, 0.0F)

            tmpOP_Kunde = CType(CreateGanttType(Gantt), GanttProperties.OperationType)
            If Not Geometry.UiDefaults.UseColors Then
                CType(GetOperationFillColors(tmpOP_Kunde), Color())(0) = GetWhiteColor()
                CType(GetOperationFillColors(tmpOP_Kunde), Color())(1) = GetWhiteColor()
            Else
                CType(GetOperationFillColors(tmpOP_Kunde), Color())(0) = GetLightGreenColor()
                CType(GetOperationFillColors(tmpOP_Kunde), Color())(1) = GetLightGreenColor()
            End If
            SetOperationHeight(tmpOP_Kunde, 0.2F)
            SetOperationShadowWidth(tmpOP_Kunde, 0.0F)

            tmpOP_Belastung = CType(CreateGanttType(Gantt), GanttProperties.OperationType)
            If Not Geometry.UiDefaults.UseColors Then
                CType(GetOperationFillColors(tmpOP_Belastung), Color())(0) = GetWhiteColor()
                CType(GetOperationFillColors(tmpOP_Belastung), Color())(1) = GetWhiteColor()
            Else
                CType(GetOperationFillColors(tmpOP_Belastung), Color())(0) = GetRed()
                CType(GetOperationFillColors(tmpOP_Belastung), Color())(1) = GetRed()
            End If
            SetOperationHeight(tmpOP_Belastung, 0.5F)
            SetOperationShadowWidth(tmpOP_Belastung, 0.0F)

            'Operationen erfassen
            Gantt.CreateOperation(CStr(GetResourceObject(21782)), CStr(IntToString(1)), CStr(IntToString(1)), "", 0.0, 0.0)
            For lng_j = 1 To _columnCount
                ' Each column j gets one bar whose start is _rowHeights and whose end is
                ' _minWidths of its indexed entry, captioned with resource text 21796 followed by
                ' the index.
                Gantt.CreateOperation(CStr(ToStr(lng_j)), CStr(ToStr(lng_j)), CStr(ToStr(1)), CStr(ConcatStrings(GetResourceObject(21796), ToStr(_indexBuffer(CInt(lng_j))))), CDbl(_rowHeights(_indexBuffer(CInt(lng_j))) * sng_HourCoeff), CDbl(_minWidths(_indexBuffer(CInt(lng_j))) * sng_HourCoeff))
            Next

            ' A running counter continues past _columnCount and is passed to each extra bar. With
            ' 3 columns, the next loop uses 4 to 6 and the one after uses 7 to 9.
            lng_i = _columnCount
            For lng_j = 1 To _columnCount
                lng_i += 1
                ' The counter advances even when no bar is created, so each column keeps a fixed
                ' counter value in this range.
                If _rowHeights(_indexBuffer(CInt(lng_j))) > _cellWidths(_indexBuffer(CInt(lng_j))) Then
                    ' A tmpOP bar runs from _cellWidths to _rowHeights, and it is added only when
                    ' _rowHeights is the larger of the two, so the bar's length is always
                    ' positive.
                    CreateGanttOperation(Gantt, ToStr(lng_i), ToStr(lng_j), ToStr(2), GetResourceObject(21802), _cellWidths(_indexBuffer(CInt(lng_j))) * sng_HourCoeff, _rowHeights(_indexBuffer(CInt(lng_j))) * sng_HourCoeff, GetOperationTypeId(tmpOP))
                End If
            Next

            For lng_j = 1 To _columnCount
                lng_i += 1
                ' Columns whose _cellWidths is zero or negative get no light-green bar. The others
                ' get one from 0 to _cellWidths.
                If _cellWidths(_indexBuffer(CInt(lng_j))) > 0.0F Then
                    CreateGanttOperation(Gantt, ToStr(lng_i), ToStr(lng_j), "", "", 0.0 * sng_HourCoeff, _cellWidths(_indexBuffer(CInt(lng_j))) * sng_HourCoeff, GetOperationTypeId(tmpOP_Kunde))
                End If
            Next

            For lng_j = 1 To _columnCount
                ' Only the first column where _minWidths exceeds _cellOffsets triggers this block,
                ' because of the Exit For. It adds one black, zero-height bar on a new resource
                ' that spans from 0 to the whole time span.
                If _minWidths(_indexBuffer(CInt(lng_j))) > _cellOffsets(_indexBuffer(CInt(lng_j))) Then
                    lng_i += 1
                    ' This type is created inside the loop and only when a qualifying column
                    ' exists, so no black type is made when no column qualifies.
                    tmpOP_Belastung_Kunde = CType(CreateGanttType(Gantt), GanttProperties.OperationType)
                    CType(GetOperationFillColors(tmpOP_Belastung_Kunde), Color())(0) = GetBlackColor()
                    CType(GetOperationFillColors(tmpOP_Belastung_Kunde), Color())(1) = GetBlackColor()
                    SetOperationHeight(tmpOP_Belastung_Kunde, 0.0F)
                    SetOperationShadowWidth(tmpOP_Belastung_Kunde, 0.0F)
                    CreateResourceWithType(Gantt, ConvertLongToText(lng_i), GetResourceObject(21808))
                    CreateGanttOperation(Gantt, ConvertLongToText(lng_i), ConvertLongToText(lng_i), ConvertLongToText(lng_i), Localization.SharedState.OperationText, 0.0F * sng_HourCoeff, GetTimeSpan(Gantt), GetOperationTypeId(tmpOP_Belastung_Kunde))
                    ' This stops after one bar, so at most one such resource is added however many
                    ' columns qualify.
                    Exit For
                End If
            Next

            For lng_j = 1 To _columnCount
                ' The same test as above is repeated for every column. Here each qualifying column
                ' gets its own resource named _columnCount plus j; with 3 columns, column 2 gets
                ' resource 5.
                If _minWidths(_indexBuffer(CInt(lng_j))) > _cellOffsets(_indexBuffer(CInt(lng_j))) Then
                    lng_i += 1
                    CreateResourceWithType(Gantt, ConvertLongToText(_columnCount + lng_j), ConvertLongToText(lng_j))
                    ' The red bar runs from _cellOffsets to _minWidths, which the test guarantees
                    ' is a positive length. The counter only advances for columns that receive a
                    ' bar.
                    CreateGanttOperation(Gantt, ToStr(lng_i), ToStr(lng_j + _columnCount), "", ConcatStrings(GetResourceObject(21796), IntToString(_indexBuffer(CInt(lng_j)))), _cellOffsets(_indexBuffer(CInt(lng_j))) * sng_HourCoeff, _minWidths(_indexBuffer(CInt(lng_j))) * sng_HourCoeff, GetOperationTypeId(tmpOP_Belastung))
                End If
            Next
            Gantt = Nothing

            ' The refresh and the visibility change come last, so the control is shown only once
            ' every resource and operation is in place.
            RefreshGantt(GetPomGantt1(Me))
            SetControlVisible(GetPomGantt1(Me), True)
        End Sub
#End Region

    End Class
End Namespace
