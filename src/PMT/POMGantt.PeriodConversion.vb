Imports System.Math

Namespace PMT
Partial Public Class POMGantt
    Inherits UserControl

#Region "Events Declaration"
#End Region


#Region "Private Declarations"
#End Region

#Region "Get Position / Period-Date"
    ''' <summary>
    ''' Returns the number of periods currently shown
    ''' </summary>
    ''' <returns>The visible period span, limited by the cached period width when it is set</returns>
    Friend Function GetCurrentPeriod() As Double
        Try
            If Double.IsNaN(_cachedPeriodWidth) Then
                ' The end is ChartHeight unless it is NaN, otherwise EndPeriod. The start is
                ' StartDate, then ViewStart, then MinDate, taking the first that is not NaN.
                Return CDbl(IIf(Double.IsNaN(ChartHeight), EndPeriod, ChartHeight) - IIf(Double.IsNaN(StartDate), IIf(Double.IsNaN(ViewStart), MinDate, ViewStart), StartDate))
            End If
            ' Min with NaN would give NaN, which is why the cap only applies once a width is
            ' cached. For example, an end of 30, a start of 10 and a cached 15 return 15.
            Return Min(_cachedPeriodWidth, CDbl(IIf(Double.IsNaN(ChartHeight), EndPeriod, ChartHeight) - IIf(Double.IsNaN(StartDate), IIf(Double.IsNaN(ViewStart), MinDate, ViewStart), StartDate)))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns a formated text for a given Date-Time and TickType
    ''' </summary>
    ''' <param name="curDate">The date-time to format in a string</param>
    ''' <param name="tickType">TickTypes enum describing the format to use</param>
    ''' <returns>A string with the new representation of the date-time</returns>
    Public Function GetLabel(ByVal curDate As Double, ByVal tickType As GanttProperties.TickTypes) As String
        Dim label As String, step_ As String
        If tickType = GanttProperties.TickTypes.Minor Then
            step_ = CType(GetChartMinorTickStep(GetChartProperties(Defaults)), GanttProperties.TickStep).DateFormatText
        Else
            step_ = CType(GetChartMajorTickStep(GetChartProperties(Defaults)), GanttProperties.TickStep).DateFormatText
        End If

        ' An empty tick format falls back to the numeric value and still raises FormatLabel.
        If step_ <> "" Then
            ' The tick format receives the date as its {0} argument.
            label = String.Format(step_, GetDateFromPeriod(curDate))
        Else
            label = curDate.ToString
        End If
        RaiseEvent FormatLabel(label, curDate, tickType)
        Return label
    End Function

    ''' <summary>
    ''' Returns the formated string to show on the load section
    ''' </summary>
    ''' <param name="res">Resource object which load the string belongs to</param>
    ''' <param name="text">The string to be formated</param>
    ''' <param name="unitsUsed">Loaded units of the resource</param>
    ''' <param name="unitsAvailable">Total amount of units that the resource can be loaded</param>
    ''' <returns>A string with the new format</returns>
    Friend Function GetResourceLabel(ByVal res As Resource, ByVal text As String, ByVal unitsUsed As Single, ByVal unitsAvailable As Single) As String
        Dim l As String
        If InStr(text, "%BAR%") > 0 Then
            ' The marker switches the value to percent of capacity. For example, 30 of 120 units
            ' gives 25. A capacity of 0 gives Infinity or NaN rather than an error.
            l = String.Format(text, unitsUsed / unitsAvailable * 100)
        Else
            l = String.Format(text, unitsUsed)
        End If
        RaiseEvent FormatLoadLabel(res, l, unitsUsed, unitsAvailable)
        Return l
    End Function

    ''' <summary>
    ''' Get the date-time value from a passed period using a parameter of DateUnits type
    ''' </summary>
    ''' <param name="period">Period to convert to date-time</param>
    ''' <returns>The date-time value for period</returns>
    Public Function GetDateFromPeriod(ByVal period As Double) As Date
        Dim D As Date

        ' The seconds per unit here must match the divisors in GetPeriodFromDate, or dates will
        ' not round-trip. A month is fixed at 31 days and a year at 365.
        Select Case Defaults.ChartStore.UnitsStore
            Case GanttProperties.DateUnits.Seconds
                'Suppose that period come in seconds
            Case GanttProperties.DateUnits.Minutes
                period *= 60
            Case GanttProperties.DateUnits.Hours
                period *= 60 * 60
            Case GanttProperties.DateUnits.Days
                period *= 86400
            Case GanttProperties.DateUnits.Weeks
                ' For example, 2 weeks become 1,209,600 seconds.
                period *= 604800
            Case GanttProperties.DateUnits.Month
                period *= 60 * 60 * 24 * 31
            Case GanttProperties.DateUnits.Years
                period *= 60 * 60 * 24 * 365
            Case Else
                'Default to days
                period *= 86400
        End Select

        Try
            ' If the sum falls outside the Date range, the exception is swallowed and D keeps its
            ' default value, 1/1/0001 00:00.
            D = DateAdd(DateInterval.Second, period, CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).BaseDateStore)
        Catch ex As Exception
        End Try
        Return D
    End Function

#End Region



    ''' <summary>
    ''' Draw an operation in a given area and gradient
    ''' </summary>
    ''' <param name="g">Graphics area that will draw the operation</param>
    ''' <param name="r">Bounds of the operation</param>
    ''' <param name="pp">Operation data and formats</param>
    Private Sub DrawOperationBar(ByRef g As Graphics, ByVal r As RectangleF, ByRef pp As GanttProperties.OperationProperties)
        Try
            ' Half the extra border width keeps the stroke inside the bar. For example, a pen 3
            ' wide gives a = 1, moving the rectangle 1 right and 1 down and shrinking it by 1.
            Dim a As Single = (CType(GetOperationBorderPen(pp), Pen).Width - 1) / 2 'Make drawing independent of the border
            If CType(GetOperationBorderPen(pp), Pen).Width > 0 Then r = New RectangleF(r.Left + a, r.Top + a, r.Width - a, r.Height - a)

            Using rndRect As New Drawing2D.GraphicsPath()
                If GetOperationRoundRectRadius(pp) = 0 Then
                    'Draw right angle rectangle, no arc effect at corners
                    Call rndRect.AddLine(r.Left, r.Top, r.Left + r.Width - a, r.Top)
                    Call rndRect.AddLine(r.Left + r.Width - a, r.Top, r.Left + r.Width - a, r.Top + r.Height - a)
                    Call rndRect.AddLine(r.Left + r.Width - a, r.Top + r.Height - a, r.Left, r.Top + r.Height - a)
                    Call rndRect.AddLine(r.Left, r.Top + r.Height - a, r.Left, r.Top - a)
                Else
                    'Begin the rectangle from the left
                    Call rndRect.AddLine(r.Left + GetOperationRoundRectRadius(pp), r.Top, r.Left + r.Width - GetOperationRoundRectRadius(pp) * 2, r.Top)
                    Call rndRect.AddArc(r.Left + r.Width - GetOperationRoundRectRadius(pp) * 2, r.Top, GetOperationRoundRectRadius(pp) * 2, GetOperationRoundRectRadius(pp) * 2, 270, 90)
                    Call rndRect.AddLine(r.Left + r.Width, r.Top + GetOperationRoundRectRadius(pp), r.Left + r.Width, r.Top + r.Height - GetOperationRoundRectRadius(pp) * 2)
                    Call rndRect.AddArc(r.Left + r.Width - GetOperationRoundRectRadius(pp) * 2, r.Top + r.Height - GetOperationRoundRectRadius(pp) * 2, GetOperationRoundRectRadius(pp) * 2, GetOperationRoundRectRadius(pp) * 2, 0, 90)
                    Call rndRect.AddLine(r.Left + r.Width - GetOperationRoundRectRadius(pp) * 2, r.Top + r.Height, r.Left + GetOperationRoundRectRadius(pp), r.Top + r.Height)
                    Call rndRect.AddArc(r.Left, r.Top + r.Height - GetOperationRoundRectRadius(pp) * 2, GetOperationRoundRectRadius(pp) * 2, GetOperationRoundRectRadius(pp) * 2, 90, 90)
                    Call rndRect.AddLine(r.Left, r.Top + r.Height - GetOperationRoundRectRadius(pp) * 2, r.Left, r.Top + GetOperationRoundRectRadius(pp))
                    Call rndRect.AddArc(r.Left, r.Top, GetOperationRoundRectRadius(pp) * 2, GetOperationRoundRectRadius(pp) * 2, 180, 90)

                End If

                'Draws the shadow
                Dim shadow As Drawing2D.PathGradientBrush
                If pp.ShadowWidthStore > 0 Then
                    ' The shadow is the same path shifted down and right by the shadow width. The
                    ' transform is reset right after, so the bar itself is drawn unshifted over
                    ' it.
                    g.TranslateTransform(pp.ShadowWidthStore, pp.ShadowWidthStore)
                    shadow = New Drawing2D.PathGradientBrush(rndRect)
                    Using shadow
                        shadow.WrapMode = Drawing2D.WrapMode.Clamp
                        shadow.InterpolationColors = CType(GetOperationShadowFill(pp), Drawing2D.ColorBlend)
                        g.FillPath(shadow, rndRect)
                    End Using
                    g.ResetTransform()
                End If

                Dim state As Drawing2D.SmoothingMode
                ' A LinearGradientBrush cannot be built on a zero-height rectangle, so the fill is
                ' skipped and only the border is drawn.
                If r.Height > 0 Then
                    'Draws the rectangle gradient effect
                    Using p As New Drawing2D.LinearGradientBrush(r, CType(GetOperationFillColors(pp), Color())(0), CType(GetOperationFillColors(pp), Color())(1), GetOperationFillMode(GetGanttOperationProperties(Defaults)))
                        g.FillPath(p, rndRect)
                    End Using
                End If

                'Draw the border of the rectangle
                state = g.SmoothingMode
                ' Antialiasing is applied to the border only, and the previous mode is restored.
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.DrawPath(CType(GetOperationBorderPen(pp), Pen), rndRect)
                g.SmoothingMode = state
            End Using
        Catch ex As Exception
        End Try
        ' ResetTransform runs even when drawing failed, so a shadow offset can never leak to the
        ' next bar. It also clears any transform the caller set on g.
        g.ResetTransform()

    End Sub

#Region "Get Operation from Point"
    ''' <summary>
    ''' Retrieves an Operation object that exists at the given x and y coordinates
    ''' </summary>
    ''' <param name="x">X coordinate</param>
    ''' <param name="Y">Y coordinate</param>
    ''' <returns>An item of type Operation or Nothing if there isn't any</returns>
    Public Function GetOperationFromPosition(ByRef x As Single, ByRef Y As Single) As Operation
        'check for every resource until number of resources
        Dim index As Integer
        Dim ResourcesCount As Integer = VisibleResources.Count

        ' The Collection is 1-based.
        For index = 1 To ResourcesCount
            Dim res As Resource = CType(VisibleResources(index), Resource)
            'Look for the operation on that point if resource is not empty
            If res._operationCount > 0 And IsResourceVisible(res) Then
                'The point must lie inside the resource band
                If GetResourceRectangle(res).Top + res._halfGap <= Y And Y <= GetResourceRectangle(res).Bottom - res._halfGap Then
                    'Check for every element in resource until the end of resource list
                    For i As Integer = 0 To res._operationCount - 1
                        Dim opt As Operation = CType(CType(GetResourceOperations(res), Object())(i), Operation)
                        If IsOperationVisible(opt) Then
                            ' Edges are inclusive, and the first match in resource order then
                            ' operation order wins. Overlapping bars return the earlier one.
                            If GetOperationRectangle(opt).Left <= x And x <= GetOperationRectangle(opt).Right Then
                                If GetOperationRectangle(opt).Top <= Y And Y <= GetOperationRectangle(opt).Bottom Then
                                    Return opt
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Next
        Return Nothing
    End Function
#End Region

    Public Function GetPeriodFromPoint(ByVal xPosition As Single, Optional ByVal roundValue As Boolean = True, Optional ByVal unconstrained As Boolean = False) As Double
        If _canvasInfo Is Nothing Then Return System.Double.PositiveInfinity
        ' Floor and Ceiling widen the area to whole pixels, so a point on a fractional edge still
        ' counts. PositiveInfinity is the "no period" result that callers must test for.
        If (Not unconstrained) And (xPosition < Math.Floor(_canvasInfo.ChartArea.Left) Or Math.Ceiling(_canvasInfo.ChartArea.Right) < xPosition) Then Return System.Double.PositiveInfinity
        Try
            If roundValue Then
                ' CInt rounds half to even. With left 100, spacing 20 and x 150, the offset 2.5
                ' becomes 2, while the unrounded branch returns start + 2.5.
                Return CDbl(IIf(Double.IsNaN(StartDate), IIf(Double.IsNaN(ViewStart), MinDate, ViewStart), StartDate) + CInt((xPosition - _canvasInfo.ChartArea.Left) / GetTickSpacingX(_canvasInfo)))
            Else
                Return CDbl(IIf(Double.IsNaN(StartDate), IIf(Double.IsNaN(ViewStart), MinDate, ViewStart), StartDate) + ((xPosition - _canvasInfo.ChartArea.Left) / GetTickSpacingX(_canvasInfo)))
            End If
        Catch ex As Exception
            Return System.Double.PositiveInfinity
        End Try
    End Function

    Public Function GetPeriodFromDate(ByVal curDate As Date) As Double
        ' DateDiff gives whole seconds as a Long, so sub-second parts are dropped. The week
        ' arguments only matter for week intervals, not seconds.
        Select Case Defaults.ChartStore.UnitsStore
            Case GanttProperties.DateUnits.Seconds
                'Suppose that period come in seconds
                Return (DateDiff(DateInterval.Second, CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).BaseDateStore, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
            Case GanttProperties.DateUnits.Minutes
                Return (DateDiff(DateInterval.Second, CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).BaseDateStore, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) / 60
            Case GanttProperties.DateUnits.Hours
                Return (DateDiff(DateInterval.Second, CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).BaseDateStore, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) / 3600
            Case GanttProperties.DateUnits.Days
                ' For example, 36 hours after the base date give 1.5. Dates before the base give
                ' negative periods.
                Return (DateDiff(DateInterval.Second, CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).BaseDateStore, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) / 86400
            Case GanttProperties.DateUnits.Weeks
                Return (DateDiff(DateInterval.Second, CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).BaseDateStore, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) / 604800
            Case GanttProperties.DateUnits.Month
                Return (DateDiff(DateInterval.Second, CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).BaseDateStore, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) / (60 * 60 * 24 * 31)
            Case GanttProperties.DateUnits.Years
                Return (DateDiff(DateInterval.Second, CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).BaseDateStore, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) / (60 * 60 * 24 * 365)
            Case Else
                'Default to days
                Return (DateDiff(DateInterval.Second, CType(GetChartProperties(Defaults), GanttProperties.ChartProperties).BaseDateStore, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) / 86400
        End Select
    End Function

End Class
End Namespace
