' Handles Gantt chart settings for the main form's chart view: resizing its text, picking one of
' three schedule modes, and adjusting one task's dates. The two font handlers each read seven
' fonts from the view's Defaults, rebuild each at a new size, store it back, and refresh the view
' once at the end. The three mode handlers check one menu item, clear the other two, store 0, 1 or
' 2 in ScheduleMode, and then call gantt. CalculateTaskDates reads ScheduleMode, and it works on a
' task only when that value is neither 1 nor 2. It clamps the task's dates against the shared
' per-slot arrays, fills Start and Finish, redraws, and rewrites every row of the result grid.
Namespace PMT
Partial Public Class MainForm6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every font is looked up again from the view's Defaults, so each setter call writes into the
    ''' same properties object the getter read from. The sender and e arguments are not used.
    ''' </summary>
    Private Sub GrowFontStyles(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim size As Single
        Dim loadFont, labelFont, tickFont, yLabelFont, xCaptionFont, yCaptionFont, opFont As System.Drawing.Font
        ' Each font grows by 2 in its own unit, and every font keeps its unit.
        loadFont = CType(GetResourceLoadLabelFont(GetResourceProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        ' For example, a 12-pixel font comes back as 14 pixels, and a 9-point font as 11 points.
        size = GetFontSize(loadFont)
        size = size + 2
        SetResourceLoadLabelFont(GetResourceProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(loadFont)), size, GetFontStyle(loadFont), GetFontUnit(loadFont)))
        loadFont = Nothing
        labelFont = CType(GetResourceLabelFont(GetResourceProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSize(labelFont)
        size = size + 2
        SetResourceLabelFont(GetResourceProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(labelFont)), size, GetFontStyle(labelFont), GetFontUnit(labelFont)))
        labelFont = Nothing
        tickFont = CType(GetTickStepLabelFont(GetMajorTickStep(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults))), System.Drawing.Font)
        size = GetFontSize(tickFont)
        size = size + 2
        SetTickLabelFont(GetMajorTickStep(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), New System.Drawing.Font(CStr(GetFontName(tickFont)), size, GetFontStyle(tickFont), GetFontUnit(tickFont)))
        tickFont = Nothing
        yLabelFont = CType(GetChartLabelFontY(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSize(yLabelFont)
        size = size + 2
        SetChartLabelFontY(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(yLabelFont)), size, GetFontStyle(yLabelFont), GetFontUnit(yLabelFont)))
        yLabelFont = Nothing
        xCaptionFont = CType(GetChartCaptionFontX(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSize(xCaptionFont)
        size = size + 2
        SetChartCaptionFontX(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(xCaptionFont)), size, GetFontStyle(xCaptionFont), GetFontUnit(xCaptionFont)))
        xCaptionFont = Nothing
        yCaptionFont = CType(GetChartCaptionFontY(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSize(yCaptionFont)
        size = size + 2
        SetChartCaptionFontY(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(yCaptionFont)), size, GetFontStyle(yCaptionFont), GetFontUnit(yCaptionFont)))
        yCaptionFont = Nothing
        opFont = CType(GetOperationCaptionFont(GetOperationProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSize(opFont)
        size = size + 2
        SetOperationCaptionFont(GetOperationProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(opFont)), size, GetFontStyle(opFont), GetFontUnit(opFont)))
        opFont = Nothing
        ' The chart repaints only once, after all seven fonts have been replaced.
        RefreshGantt(ReadGanttView(Me))
    End Sub

    ''' <summary>
    ''' Works on the same seven fonts as GrowFontStyles, in the same order.
    ''' </summary>
    Private Sub ShrinkFontStyles(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim size As Single
        Dim loadFont, labelFont, tickFont, yLabelFont, xCaptionFont, yCaptionFont, opFont As System.Drawing.Font
        ' Each font shrinks by 1 point, and every rebuilt font is in points whatever its former
        ' unit. One grow followed by one shrink therefore does not return to the starting size. A
        ' font at 1 point or less keeps its size, since the Font constructor throws for 0 or below.
        loadFont = CType(GetResourceLoadLabelFont(GetResourceProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        ' For example, a 12-point font grown to 14 shrinks to 13, not back to 12.
        size = GetFontSizeInPoints(loadFont)
        ' A size of 1.5 becomes 0.5 and a size of 1 stays 1, so a size can drop below 1 but never
        ' reaches zero.
        If size > 1 Then size = size - 1
        SetResourceLoadLabelFont(GetResourceProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(loadFont)), size, GetFontStyle(loadFont)))
        loadFont = Nothing
        labelFont = CType(GetResourceLabelFont(GetResourceProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSizeInPoints(labelFont)
        If size > 1 Then size = size - 1
        SetResourceLabelFont(GetResourceProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(labelFont)), size, GetFontStyle(labelFont)))
        labelFont = Nothing
        tickFont = CType(GetTickStepLabelFont(GetMajorTickStep(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults))), System.Drawing.Font)
        size = GetFontSizeInPoints(tickFont)
        If size > 1 Then size = size - 1
        SetTickLabelFont(GetMajorTickStep(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), New System.Drawing.Font(CStr(GetFontName(tickFont)), size, GetFontStyle(tickFont)))
        tickFont = Nothing
        yLabelFont = CType(GetChartLabelFontY(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSizeInPoints(yLabelFont)
        If size > 1 Then size = size - 1
        SetChartLabelFontY(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(yLabelFont)), size, GetFontStyle(yLabelFont)))
        yLabelFont = Nothing
        xCaptionFont = CType(GetChartCaptionFontX(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSizeInPoints(xCaptionFont)
        If size > 1 Then size = size - 1
        SetChartCaptionFontX(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(xCaptionFont)), size, GetFontStyle(xCaptionFont)))
        xCaptionFont = Nothing
        yCaptionFont = CType(GetChartCaptionFontY(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSizeInPoints(yCaptionFont)
        If size > 1 Then size = size - 1
        SetChartCaptionFontY(GetChartProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(yCaptionFont)), size, GetFontStyle(yCaptionFont)))
        yCaptionFont = Nothing
        opFont = CType(GetOperationCaptionFont(GetOperationProperties(CType(ReadGanttView(Me), POMGantt).Defaults)), System.Drawing.Font)
        size = GetFontSizeInPoints(opFont)
        If size > 1 Then size = size - 1
        SetOperationCaptionFont(GetOperationProperties(CType(ReadGanttView(Me), POMGantt).Defaults), New System.Drawing.Font(CStr(GetFontName(opFont)), size, GetFontStyle(opFont)))
        opFont = Nothing
        ' The refresh runs after every font is replaced, so the chart shows all the new sizes
        ' together.
        RefreshGantt(ReadGanttView(Me))
    End Sub

    ''' <summary>
    ''' Each mode handler sets the menu checks before it stores the mode, so exactly one of the
    ''' three items is left checked. gantt is called last, after ScheduleMode already holds the new
    ''' value.
    ''' </summary>
    Private Sub SetEarliestMode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetMenuChecked(ReadEarliestMenuItem(Me), True)
        SetMenuChecked(ReadLatestMenuItem(Me), False)
        SetMenuChecked(ReadBothMenuItem(Me), False)
        ScheduleMode = 0
        Call gantt()
    End Sub

    ''' <summary>
    ''' Same pattern as SetEarliestMode, with ScheduleMode set to 1.
    ''' </summary>
    Private Sub SetLatestMode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetMenuChecked(ReadEarliestMenuItem(Me), False)
        SetMenuChecked(ReadLatestMenuItem(Me), True)
        SetMenuChecked(ReadBothMenuItem(Me), False)
        ScheduleMode = 1
        Call gantt()
    End Sub

    ''' <summary>
    ''' Same pattern as SetEarliestMode, with ScheduleMode set to 2.
    ''' </summary>
    Private Sub SetBothMode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetMenuChecked(ReadEarliestMenuItem(Me), False)
        SetMenuChecked(ReadLatestMenuItem(Me), False)
        SetMenuChecked(ReadBothMenuItem(Me), True)
        ScheduleMode = 2
        Call gantt()
    End Sub

    ''' <summary>
    ''' Clamps one task's start into the range allowed by ColumnStarts and BottomRightValues for its
    ''' slot, records the result in Start and Finish, redraws, and then refreshes the result grid.
    ''' </summary>
    Private Sub CalculateTaskDates(ByVal task As Operation)
        Dim index As Integer
        Dim row As Integer
        Dim lastRow As Integer
        ' With Latest or Both selected, the method returns at once and does not refill the grid
        ' either. Any other ScheduleMode value, not only 0, goes on.
        If ScheduleMode = 2 Then Exit Sub
        If ScheduleMode = 1 Then Exit Sub
        ' NeedsRecalc is set True just before it is tested, so the block below always runs once
        ' the mode checks pass.
        NeedsRecalc = True
        If NeedsRecalc Then
            ' The task's key text is parsed as a number and rounded to an Integer, which selects
            ' the slot in every per-task array used below.
            index = CInt(RoundValue(ParseDoubleValue(GetOperationKey(task))))
            ' A negative start is clamped to 0 before any comparison with the arrays.
            If GetOperationStartDate(task) < 0 Then
                SetOperationStartDate(task, 0)
            End If
            ' For example, if BottomRightValues(3) = 20, Factors(3) = 5 and the end is 22, the
            ' task's start becomes 15. The task's end date is not changed here.
            If GetOperationEndDate(task) > BottomRightValues(index) Then
                SetOperationStartDate(task, BottomRightValues(index) - CType(Geometry.UiDefaults.Factors, Single())(index))
            Else
                ' Both branches of the next If assign Start and Finish, so these values never
                ' survive.
                Start(index) = CSng(GetOperationStartDate(task))
                Finish(index) = CSng(GetOperationEndDate(task))
            End If
            ' The start is read again here, so this test sees any clamping done above. In the
            ' example, if ColumnStarts(3) = 17, then 15 < 17, so Start(3) becomes 17 and Finish(3)
            ' becomes 22.
            If GetOperationStartDate(task) < ColumnStarts(index) Then
                Start(index) = ColumnStarts(index)
                Finish(index) = Start(index) + CType(Geometry.UiDefaults.Factors, Single())(index)
            Else
                Start(index) = CSng(GetOperationStartDate(task))
                Finish(index) = CSng(GetOperationEndDate(task))
            End If
            ' LastIndex keeps the slot just adjusted, and gantt runs after Start and Finish hold
            ' their final values.
            RefreshGantt(ReadGanttView(Me))
            LastIndex = index
            Call gantt()
        End If
        ' NeedsRecalc is cleared whether or not the block ran.
        NeedsRecalc = False
        lastRow = ItemCount
        ' Rows and array slots both run from 1 to ItemCount. When ItemCount is 0 or less, the loop
        ' body never runs.
        For row = 1 To lastRow
            SetGridCell(ReadResultPanel(Me), row, 1, FormatValue(ColumnStarts(row), ""))
            SetGridCell(ReadResultPanel(Me), row, 2, FormatValue(BottomLeftValues(row), ""))
            SetGridCell(ReadResultPanel(Me), row, 3, FormatValue(LateStart(row), ""))
            SetGridCell(ReadResultPanel(Me), row, 4, FormatValue(BottomRightValues(row), ""))
            ' TotalFloat is recomputed for every row, not only the adjusted one. For example,
            ' LateStart 8 and ColumnStarts 5 give 3.
            TotalFloat(row) = LateStart(row) - ColumnStarts(row)
            SetGridCell(ReadResultPanel(Me), row, 5, FormatValue(TotalFloat(row), ""))
        Next
    End Sub

End Class
End Namespace
