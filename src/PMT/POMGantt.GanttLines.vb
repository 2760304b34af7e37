' Paints the Gantt chart body for each visible resource, choosing per resource between an
' operations view and a load/capacity view. In the operations view each visible operation gets its
' resolved style, a bar (or one bar per segment), optional separator lines, gradient overlays for
' its non-productive time spans and a centred caption. In the other view the load and capacity
' curves are filled as closed paths from coordinate arrays held on the resource. Invalid-load
' rectangles and the resource's own polylines are drawn on top. All drawing targets the canvas
' passed in and is limited by the current period measured from the origin.
Imports System.Drawing.Drawing2D

Namespace PMT
Partial Public Class POMGantt
    Inherits UserControl


#Region "Drawing"


    ''' <summary>
    ''' Draws the Gantt lines of the visible resources
    ''' </summary>
    ''' <param name="canvas"></param>
    ''' <param name="origin">Starting time of the chart</param>
    Private Sub DrawChart(ByRef canvas As CanvasInfo, ByVal origin As Double)

        ' Current non productive time span
        Dim tstart As TimeSpan
        ' Number of time spans of the operation
        Dim ntimeframes As Integer
        ' Time span index
        Dim tx0 As Integer
        ' Brushes
        Dim gradientbrush As LinearGradientBrush
        ' Defaults
        Dim oprop As GanttProperties.OperationProperties
        ' Style of a resource in the load view: the resource's own style if set, otherwise the
        ' chart defaults.
        Dim rprop As GanttProperties.ResourceProperties
        ' Caption types
        Dim captiontype As GanttProperties.CaptionTypes
        ' Resource index and count
        Dim nr As Integer, nc As Integer
        ' Operation index and upper bound
        Dim no As Integer, nops As Integer
        ' Line index and upper bound
        Dim ly As Integer
        Dim nl As Integer
        ' Point index and upper bound
        Dim pn As Integer
        Dim ps As Integer
        ' Segment index
        Dim d As Integer
        ' Segment count
        Dim ns As Integer
        ' Current segment
        Dim segment As OperationSegment
        ' Current row
        Dim currentrow As Resource
        ' Current operation
        Dim currentoper As Operation
        ' Caption
        Dim caption As String
        ' Rectangle
        Dim rect As RectangleF
        ' Job
        Dim j As Job
        ' Canvas used for drawing
        Dim drawcanvas As CanvasInfo
        ' Segment properties
        Dim segprop As GanttProperties.OperationProperties
        ' Column index into the resource's coordinate arrays, reset to 0 before each of the three
        ' array passes.
        Dim xl As Integer
        ' Half widths of the separator pens
        Dim xc As Single
        ' Half the separator pen width; a GDI+ pen strokes centred on its line, so moving the line
        ' inward by this keeps the stroke inside the bar, e.g. a 2 px pen at Left + 1 covers Left
        ' to Left + 2.
        Dim halfwidth As Single

        ' With a current period of zero or less the method draws nothing at all.
        If GetCurrentPeriod() > 0 Then

            drawcanvas = canvas

            ' The visible-resource collection is read with 1-based indices, hence the loop from 1
            ' to the count.
            nc = GetCollectionCount(VisibleResources)

            For nr = 1 To nc

                currentrow = CType(GetCollectionItem(VisibleResources, nr), Resource)

                If IsResourceVisible(currentrow) Then

                    ' View type 0 draws operation bars; any other value draws the load and
                    ' capacity view plus the resource lines.
                    If GetResourceViewType(currentrow) = 0 Then

                        nops = currentrow._operationCount - 1

                        For no = 0 To nops

                            currentoper = currentrow._operations(no)

                            If IsOperationVisible(currentoper) Then

                                ' Gets the current operation's properties
                                If GetOperationStyle(currentoper) IsNot Nothing Then

                                    ' Style resolution order: the operation's own style, then the
                                    ' style indexed by its type id, then the job's style, then the
                                    ' style indexed by the job's type id, then the chart defaults;
                                    ' a type id of -1 or a lookup returning Nothing falls through
                                    ' to the next step.
                                    oprop = CType(GetOperationStyle(currentoper), GanttProperties.OperationProperties)

                                Else

                                    If GetOperationTypeId(currentoper) > -1 Then
                                        ' Me(...) is the class's default indexed member, looking
                                        ' up operation properties by type id.
                                        oprop = Me(GetOperationTypeId(currentoper))
                                    Else
                                        oprop = Nothing
                                    End If

                                    If oprop Is Nothing Then

                                        ' The properties of the job of the operation
                                        j = CType(GetCollectionItem2(_jobs, GetOperationJob(currentoper)), Job)

                                        If GetJobOperationStyle(j) IsNot Nothing Then

                                            oprop = CType(GetJobOperationStyle(j), GanttProperties.OperationProperties)

                                        Else

                                            If GetJobOperationTypeId(j) > -1 Then
                                                oprop = Me(GetJobOperationTypeId(j))
                                            Else
                                                oprop = Nothing
                                            End If

                                            If oprop Is Nothing Then
                                                ' Last fallback, so oprop is set before any bar
                                                ' below is drawn with it.
                                                oprop = CType(GetGanttOperationProperties(Defaults), GanttProperties.OperationProperties)
                                            End If

                                        End If

                                    End If

                                End If

                                ' Unsegmented operations draw a single bar with oprop; segmented
                                ' ones draw an optional background bar and then one bar per
                                ' segment.
                                If currentoper.Segments Is Nothing Then

                                    If GetOperationSeparatorPen(oprop) IsNot Nothing Then

                                        halfwidth = GetPenWidth(GetOperationSeparatorPen(oprop)) / 2.0F

                                        ' Both separators span the full height of the resource
                                        ' row, not just the bar, and sit at the bar's left and
                                        ' right edges.
                                        DrawLineSegment(canvas.Canvas, GetOperationSeparatorPen(oprop), GetOperationRectangle(currentoper).Left + halfwidth, GetResourceRectangle(currentrow).Top, GetOperationRectangle(currentoper).Left + halfwidth, GetResourceRectangle(currentrow).Bottom)
                                        DrawLineSegment(canvas.Canvas, GetOperationSeparatorPen(oprop), GetOperationRectangle(currentoper).Right - halfwidth, GetResourceRectangle(currentrow).Top, GetOperationRectangle(currentoper).Right - halfwidth, GetResourceRectangle(currentrow).Bottom)

                                    End If

                                    ' The bar is drawn after the separators, so it paints over
                                    ' whatever part of them it covers.
                                    DrawOperationBar(canvas.Canvas, GetOperationRectangle(currentoper), oprop)

                                Else

                                    ' The background style, when set, gives the separators and a
                                    ' bar across the whole operation rectangle beneath the segment
                                    ' bars.
                                    If GetOperationBackgroundStyle(currentoper) IsNot Nothing Then

                                        If GetOperationSeparatorPen(GetOperationBackgroundStyle(currentoper)) IsNot Nothing Then

                                            ' Offset of the separator lines vs. the bar
                                            xc = GetPenWidth(GetOperationSeparatorPen(GetOperationBackgroundStyle(currentoper))) / 2.0F

                                            DrawLineSegment(canvas.Canvas, GetOperationSeparatorPen(GetOperationBackgroundStyle(currentoper)), GetOperationRectangle(currentoper).Left + xc, GetResourceRectangle(currentrow).Top, GetOperationRectangle(currentoper).Left + xc, GetResourceRectangle(currentrow).Bottom)
                                            DrawLineSegment(canvas.Canvas, GetOperationSeparatorPen(GetOperationBackgroundStyle(currentoper)), GetOperationRectangle(currentoper).Right - xc, GetResourceRectangle(currentrow).Top, GetOperationRectangle(currentoper).Right - xc, GetResourceRectangle(currentrow).Bottom)

                                        End If

                                        segprop = CType(GetOperationBackgroundStyle(currentoper), GanttProperties.OperationProperties)
                                        DrawOperationBar(_canvasInfo.Canvas, GetOperationRectangle(currentoper), segprop)
                                        ' Writes the same style object back onto the operation
                                        ' after drawing.
                                        SetOperationBackgroundStyle(currentoper, segprop)

                                    End If

                                    ' Bar drawing of the segments
                                    ns = GetOperationSegmentCount(currentoper.Segments) - 1

                                    For d = 0 To ns

                                        ' Segments whose half gap is NaN are skipped entirely and
                                        ' get no bar.
                                        If Not IsNotANumber(GetSegmentHalfGap(currentoper.Segments(d))) Then

                                            If GetSegmentStyle(currentoper.Segments(d)) IsNot Nothing Then

                                                segment = currentoper.Segments(d)
                                                rect = GetSegmentRectangle(segment)
                                                segprop = CType(GetSegmentStyle(segment), GanttProperties.OperationProperties)
                                                DrawOperationBar(canvas.Canvas, rect, segprop)
                                                ' Like the background style, the segment's own style
                                                ' is stored back after use; segments without one use
                                                ' the operation's resolved style.
                                                SetSegmentStyle(segment, segprop)

                                            Else

                                                DrawOperationBar(canvas.Canvas, GetSegmentRectangle(currentoper.Segments(d)), oprop)

                                            End If

                                        End If

                                    Next

                                End If

                                ' Non productive time spans of the operation
                                ntimeframes = GetOperationNonProductiveSpanCount(currentoper) - 1

                                ' Spans are walked in index order; the loop stops at the first
                                ' span whose start lies at or beyond origin plus the current
                                ' period, so spans after it are never checked.
                                For tx0 = 0 To ntimeframes

                                    tstart = CType(GetOperationSpan(currentoper, tx0), TimeSpan)

                                    ' Example: origin 100 and current period 50 stop the loop at a
                                    ' span starting at 150 or later.
                                    If GetTimeSpanStartPeriod(tstart) - origin >= GetCurrentPeriod() Then Exit For

                                    ' Spans ending at or before the origin lie wholly left of the
                                    ' chart and are skipped.
                                    If GetTimeSpanEndPeriod(tstart) > origin Then

                                        ' X is the chart area's left edge plus the span's offset
                                        ' from origin times the tick spacing, and the width is its
                                        ' duration times the spacing. With start 110, end 115,
                                        ' origin 100 and spacing 4, the span starts 40 px right of
                                        ' the chart left and is 20 px wide. A span starting before
                                        ' origin is cut at the chart area's left edge.
                                        rect = New RectangleF(CSng(drawcanvas.ChartArea.Left + (Math.Max(GetTimeSpanStartPeriod(tstart), origin) - origin) * GetTickSpacingX(drawcanvas)), GetOperationRectangle(currentoper).Top, CSng((GetTimeSpanEndPeriod(tstart) - Math.Max(GetTimeSpanStartPeriod(tstart), origin)) * GetTickSpacingX(drawcanvas)), GetOperationRectangle(currentoper).Height)
                                        ' Each span gets its own brush from transparent to red
                                        ' along the forward diagonal of its rectangle; it is
                                        ' disposed right after the fill, so none is kept between
                                        ' spans.
                                        gradientbrush = New LinearGradientBrush(rect, GetTransparentColor(), GetRedColor(), LinearGradientMode.ForwardDiagonal)
                                        ' The gradient interpolation comes from the default
                                        ' operation settings, not from the operation's resolved
                                        ' style.
                                        SetLinearGradientInterpolation(gradientbrush, GetOperationTimeSpanFill(Defaults.OperationStore))
                                        FillRectangleFWithBrush(canvas.Canvas, gradientbrush, rect)
                                        gradientbrush.Dispose()

                                    End If

                                Next

                                ' Operation Captions
                                captiontype = GetChartCaptionType(GetChartProperties(Defaults))

                                ' The chart-wide caption type decides the text for every
                                ' operation: the job's text, the operation's own caption, or
                                ' nothing.
                                If captiontype = GanttProperties.CaptionTypes.JobCaption Then
                                    ' The job's caption is read by a late-bound member call whose
                                    ' member name comes from LookupText, then converted to a
                                    ' string.
                                    caption = DirectCast(ConvertToString3(LateGetMember(GetCollectionItem2(_jobs, GetOperationJob(currentoper)), Nothing, LookupText(253726), New Object() {}, Nothing, Nothing, Nothing)), String)
                                ElseIf captiontype = GanttProperties.CaptionTypes.OperationCaption Then
                                    caption = DirectCast(GetOperationCaption(currentoper), String)
                                Else
                                    caption = ""
                                End If

                                ' Empty captions are not drawn; the text is centred on the bar
                                ' using the resolved style's font, colour and format.
                                If GetStringLength(caption) > 0 Then

                                    DrawTextString(drawcanvas.Canvas, caption, oprop.CaptionFontStore, oprop.CaptionColorStore, GetOperationRectangle(currentoper).Left + GetOperationRectangle(currentoper).Width / 2.0F, GetOperationRectangle(currentoper).Top + GetOperationRectangle(currentoper).Height / 2.0F, oprop.CaptionFormatStore)

                                End If

                            End If

                        Next

                    Else

                        ' The curves need a positive maximum value and bar coordinates; resource
                        ' lines further down are drawn even when this check fails.
                        If currentrow._maxValue > 0.0F And currentrow._barCoordinates IsNot Nothing Then

                            xl = 0

                            If GetResourceStyle(currentrow) IsNot Nothing Then
                                ' rprop supplies the brushes and pens for the load curve, the
                                ' capacity curve and the invalid-load rectangles.
                                rprop = CType(GetResourceStyle(currentrow), GanttProperties.ResourceProperties)
                            Else
                                rprop = CType(GetGanttResourceProperties(Defaults), GanttProperties.ResourceProperties)
                            End If

                            ' Load curve
                            Do While xl <= GetArrayUpperBound(currentrow._barCoordinates, 1) AndAlso IsNotANumber(GetArrayValue(currentrow._barCoordinates, 2, xl))
                                ' Skips the leading columns whose x value at index 2 is NaN, so
                                ' the path starts at the first valid point.
                                xl += 1
                            Loop

                            Using path As New GraphicsPath()

                                Do While xl <= GetArrayUpperBound(currentrow._barCoordinates, 1)

                                    ' The loop stops at the first NaN x value or at the last
                                    ' column, so only the first unbroken run of points becomes the
                                    ' curve.
                                    If IsNotANumber(GetArrayValue(currentrow._barCoordinates, 2, xl)) OrElse xl >= GetArrayUpperBound(currentrow._barCoordinates, 1) OrElse IsNotANumber(GetArrayValue(currentrow._barCoordinates, 2, xl + 1)) Then Exit Do

                                    ' Joins the current point to the next; y is the resource row's
                                    ' bottom minus the height at index 3. Example: bottom 200 and
                                    ' heights 5 and 8 give a segment from y 195 to y 192.
                                    AddPathLine(path, GetArrayValue(currentrow._barCoordinates, 2, xl), GetResourceRectangle(currentrow).Bottom - GetArrayValue(currentrow._barCoordinates, 3, xl), GetArrayValue(currentrow._barCoordinates, 2, xl + 1), GetResourceRectangle(currentrow).Bottom - GetArrayValue(currentrow._barCoordinates, 3, xl + 1))

                                    xl += 1

                                Loop

                                ' Closing the figure joins the last point back to the first, so
                                ' the fill covers the area enclosed by the curve.
                                ClosePathFigure(path)
                                FillGraphicsPath(drawcanvas.Canvas, rprop.LoadBrushStore, path)
                                DrawGraphicsPath(drawcanvas.Canvas, rprop.LoadPenStore, path)

                            End Using

                            ' The capacity curve walks its own profile coordinate array from
                            ' column 0 with the same rules as the load curve.
                            xl = 0

                            ' Capacity curve
                            Do While xl <= GetArrayUpperBound(currentrow._profileCoordinates, 1) AndAlso IsNotANumber(GetArrayValue(currentrow._profileCoordinates, 2, xl))
                                ' Leading NaN x values at index 2 are skipped here as well.
                                xl += 1
                            Loop

                            Using path As New GraphicsPath()

                                Do While xl <= GetArrayUpperBound(currentrow._profileCoordinates, 1)

                                    ' Again only the first unbroken run of valid points is drawn.
                                    If IsNotANumber(GetArrayValue(currentrow._profileCoordinates, 2, xl)) OrElse xl >= GetArrayUpperBound(currentrow._profileCoordinates, 1) OrElse IsNotANumber(GetArrayValue(currentrow._profileCoordinates, 2, xl + 1)) Then Exit Do

                                    AddPathLine(path, GetArrayValue(currentrow._profileCoordinates, 2, xl), GetResourceRectangle(currentrow).Bottom - GetArrayValue(currentrow._profileCoordinates, 3, xl), GetArrayValue(currentrow._profileCoordinates, 2, xl + 1), GetResourceRectangle(currentrow).Bottom - GetArrayValue(currentrow._profileCoordinates, 3, xl + 1))

                                    xl += 1

                                Loop

                                ' The capacity area is filled and outlined after the load area, so
                                ' it is painted over it.
                                ClosePathFigure(path)
                                FillGraphicsPath(drawcanvas.Canvas, rprop.CapacityBrushStore, path)
                                DrawGraphicsPath(drawcanvas.Canvas, rprop.CapacityPenStore, path)

                            End Using

                            ' The invalid-load rectangles are read from the segment geometry
                            ' array, starting again at column 0.
                            xl = 0

                            ' Invalid load segments
                            Do While xl <= GetArrayUpperBound(currentrow._segmentGeometry, 1) AndAlso IsNotANumber(GetArrayValue(currentrow._segmentGeometry, 4, xl))
                                ' Skips leading columns whose left x at index 4 is NaN.
                                xl += 1
                            Loop

                            ' Rectangles are drawn until the next NaN left x; later columns are
                            ' not read.
                            Do While xl <= GetArrayUpperBound(currentrow._segmentGeometry, 1) AndAlso Not IsNotANumber(GetArrayValue(currentrow._segmentGeometry, 4, xl))

                                ' Left x is index 4 and right x is index 6; heights at indices 7
                                ' and 5 are measured up from the row's bottom. Example: bottom
                                ' 200, index 7 = 30 and index 5 = 10 give top y 170 and height 20.
                                FillGraphicsRectangle(drawcanvas.Canvas, rprop.InvalidLoadBrushStore, GetArrayValue(currentrow._segmentGeometry, 4, xl), GetResourceRectangle(currentrow).Bottom - GetArrayValue(currentrow._segmentGeometry, 7, xl), GetArrayValue(currentrow._segmentGeometry, 6, xl) - GetArrayValue(currentrow._segmentGeometry, 4, xl), GetArrayValue(currentrow._segmentGeometry, 7, xl) - GetArrayValue(currentrow._segmentGeometry, 5, xl))
                                ' The outline uses the same rectangle as the fill just above it.
                                DrawGraphicsRectangle(drawcanvas.Canvas, rprop.InvalidLoadPenStore, GetArrayValue(currentrow._segmentGeometry, 4, xl), GetResourceRectangle(currentrow).Bottom - GetArrayValue(currentrow._segmentGeometry, 7, xl), GetArrayValue(currentrow._segmentGeometry, 6, xl) - GetArrayValue(currentrow._segmentGeometry, 4, xl), GetArrayValue(currentrow._segmentGeometry, 7, xl) - GetArrayValue(currentrow._segmentGeometry, 5, xl))

                                ' Moves to the next column of the segment geometry array.
                                xl += 1

                            Loop

                        End If

                        ' Lines of the resource
                        nl = GetResourceLineCount(currentrow.Lines) - 1

                        ' Each resource line is drawn as a polyline from its array of points.
                        For ly = 0 To nl

                            ' Length minus 2 is the last index that still has a following point,
                            ' so a line with fewer than two points draws nothing.
                            ps = DirectCast(GetResourceLineData(currentrow.Lines(ly)), Array).Length - 2

                            For pn = 0 To ps

                                ' Draws from point pn to point pn + 1 with the line's own pen.
                                DrawGraphicsLine(drawcanvas.Canvas, GetResourceLineStyle(currentrow.Lines(ly)), DirectCast(GetResourceLineData(currentrow.Lines(ly)), Point())(pn), DirectCast(GetResourceLineData(currentrow.Lines(ly)), Point())(pn + 1))

                            Next

                        Next

                    End If

                End If

            Next nr

            ' Clears the local reference to the canvas copy taken at the start once every resource
            ' has been drawn.
            drawcanvas = Nothing

        End If

    End Sub


#End Region



End Class
End Namespace
