' Lays out the Gantt chart's resource rows from top to bottom and turns each operation's time span
' into pixel rectangles for the current view window. RenderGanttRows first fixes the window start,
' which it hands back to the caller through visibleStart. It then walks the visible resources and
' gives each row its height and bar band. Inside each row it places or hides every operation and
' its weighted segments, converts the resource's load arrays to pixel positions, and passes each
' resource line to ComputeLinePixelPoints. A running top value carries each row's position into
' the next row.
Namespace PMT
    Partial Public Class POMGantt
        Inherits UserControl

        Private Sub RenderGanttRows(ByRef canvas As CanvasInfo, ByRef visibleStart As Double)
            Dim res As Resource
            Dim op As Operation
            Dim opJob As Job
            Dim opEnd As Double, opStart As Double
            Dim top As Single
            Dim resCount As Integer, resIndex As Integer
            Dim opProps As GanttProperties.OperationProperties
            Dim resProps As GanttProperties.ResourceProperties
            Dim rowHeight As Single, barHeight As Single
            Dim lastOp As Integer, opIndex As Integer
            Dim current As Operation
            Dim lastSeg As Integer, segIndex As Integer
            Dim rect As RectangleF
            Dim totalWeight As Double
            Dim box As Object
            Dim doneWeight As Double, duration As Double, offset As Double
            Dim segEnd As Double, segStart As Double
            Dim visibleEnd As Single
            Dim idx As Integer, upper As Integer
            Dim lineIndex As Integer, lastLine As Integer

            ' With no positive period there is no time scale, so nothing is laid out and the
            ' caller's visibleStart is left unchanged.
            If GetCurrentPeriod() <= 0.0 Then Exit Sub

            ' With StartDate set, the window starts at PreviousEnd, raised to at least MinDate
            ' only when ViewStart is NaN. Otherwise it starts at ViewStart, or at MinDate when
            ' ViewStart is NaN.
            If Not Double.IsNaN(StartDate) Then
                visibleStart = CDbl(IIf(Double.IsNaN(ViewStart), Math.Max(PreviousEnd, MinDate), PreviousEnd))
            Else
                visibleStart = CDbl(IIf(Double.IsNaN(ViewStart), MinDate, ViewStart))
            End If

            ' top advances only for resources that pass IsResourceVisible, so hidden resources
            ' take no vertical space.
            top = canvas.ChartArea.Top
            resCount = GetCollectionCount(VisibleResources)

            For resIndex = 1 To resCount
                res = CType(GetCollectionItem(VisibleResources, resIndex), Resource)
                If IsResourceVisible(res) Then
                    ' The resource's own style wins; otherwise the control-wide default resource
                    ' properties are used.
                    If GetResourceStyle(res) IsNot Nothing Then
                        resProps = CType(GetResourceStyle(res), GanttProperties.ResourceProperties)
                    Else
                        resProps = CType(GetGanttResourceProperties(Defaults), GanttProperties.ResourceProperties)
                    End If

                    ' The bar takes ResourceSpacing of the row, capped at MaxBarHeight, and the
                    ' rest is split evenly above and below. Example: height 40, ratio 0.5, cap 30
                    ' gives bar 20 and halfGap 10.
                    If resProps.Height.Mode = GanttProperties.HeightModes.Absolute Then
                        barHeight = CSng(Math.Min(Defaults.ChartStore.ResourceSpacingStore * resProps.Height.Value, Defaults.ChartStore.MaxBarHeight))
                        res._halfGap = CSng((resProps.Height.Value - barHeight) / 2.0)
                        SetResourceRectangle(res, New RectangleF(canvas.ChartArea.Left, top, canvas.ChartArea.Width, CSng(resProps.Height.Value)))
                        ' The inner rectangle is the bar band between the two half gaps, truncated
                        ' to whole pixels.
                        SetResourceInnerRectangle(res, New Rectangle(CInt(canvas.ChartArea.Left), CInt(top + res._halfGap), CInt(canvas.ChartArea.Width), CInt(resProps.Height.Value - 2.0F * res._halfGap)))
                    Else
                        ' In relative mode the row gets a share of the chart height left after
                        ' GetTotalResourceHeight, in proportion to Height.Value over
                        ' GetTotalRowHeight. Example: chart 300, taken 100, value 1, total 4 gives
                        ' a row of 50.
                        rowHeight = CSng((canvas.ChartArea.Height - GetTotalResourceHeight(canvas)) * resProps.Height.Value / GetTotalRowHeight(canvas))
                        barHeight = Math.Min(Defaults.ChartStore.ResourceSpacingStore * rowHeight, Defaults.ChartStore.MaxBarHeight)
                        res._halfGap = (rowHeight - barHeight) / 2.0F
                        SetResourceRectangle(res, New RectangleF(canvas.ChartArea.Left, top, canvas.ChartArea.Width, rowHeight))
                        SetResourceInnerRectangle(res, New Rectangle(CInt(canvas.ChartArea.Left), CInt(top + res._halfGap), CInt(canvas.ChartArea.Width), CInt(rowHeight - 2.0F * res._halfGap)))
                    End If

                    ' Operations are read from a zero-based array, with _operationCount as the
                    ' number of entries to visit.
                    lastOp = res._operationCount - 1
                    For opIndex = 0 To lastOp
                        op = CType(CType(GetResourceOperations(res), Object())(opIndex), Operation)
                        current = op

                        ' An operation that ends exactly at the window start, or starts exactly at
                        ' its end, counts as outside and is hidden.
                        If GetOperationEndDate(current) <= visibleStart Or GetOperationStartDate(current) >= visibleStart + GetCurrentPeriod() Then
                            SetOperationVisible(current, False)
                            ' Hidden operations get empty segment rectangles and a NaN half gap so
                            ' that geometry from an earlier pass is not drawn.
                            If current.Segments IsNot Nothing Then
                                lastSeg = GetOperationSegmentCount(current.Segments) - 1
                                For segIndex = 0 To lastSeg
                                    SetSegmentRectangle(current.Segments(segIndex), New RectangleF())
                                    SetSegmentHalfGap(current.Segments(segIndex), Single.NaN)
                                Next
                            End If
                        Else
                            ' The weights of all segments are summed here, and every segment is
                            ' reset before any is laid out again.
                            totalWeight = 0.0
                            SetOperationVisible(current, True)
                            If current.Segments IsNot Nothing Then
                                lastSeg = GetOperationSegmentCount(current.Segments) - 1
                                For segIndex = 0 To lastSeg
                                    totalWeight += GetSegmentWeight(current.Segments(segIndex))
                                    SetSegmentRectangle(current.Segments(segIndex), New RectangleF())
                                    SetSegmentHalfGap(current.Segments(segIndex), Single.NaN)
                                Next
                            End If

                            ' Start and end are made relative to the window and clipped to [0,
                            ' period]. Example: window 100 to 150 and operation 90 to 120 give 0
                            ' to 20.
                            opStart = GetOperationStartDate(current) - visibleStart
                            If opStart < 0.0 Then opStart = 0.0
                            opEnd = GetOperationEndDate(current) - visibleStart
                            If opEnd > GetCurrentPeriod() Then opEnd = GetCurrentPeriod()

                            ' Style lookup order: the operation's style, then its type id through
                            ' the default indexer, then the job's style, then the job's type id,
                            ' then the defaults.
                            If GetOperationStyle(op) IsNot Nothing Then
                                opProps = CType(GetOperationStyle(op), GanttProperties.OperationProperties)
                            Else
                                If GetOperationTypeId(op) > -1 Then
                                    opProps = Me(GetOperationTypeId(op))
                                Else
                                    opProps = Nothing
                                End If
                                If opProps Is Nothing Then
                                    opJob = CType(GetCollectionItem2(_jobs, GetOperationJob(op)), Job)
                                    If GetJobOperationStyle(opJob) IsNot Nothing Then
                                        opProps = CType(GetJobOperationStyle(opJob), GanttProperties.OperationProperties)
                                    Else
                                        If GetJobOperationTypeId(opJob) > -1 Then
                                            opProps = Me(GetJobOperationTypeId(opJob))
                                        Else
                                            opProps = Nothing
                                        End If
                                        If opProps Is Nothing Then
                                            opProps = CType(GetGanttOperationProperties(Defaults), GanttProperties.OperationProperties)
                                        End If
                                    End If
                                End If
                            End If

                            rect = New RectangleF()
                            box = rect
                            ' _height is the inset above and below the bar taken from the style's
                            ' height fraction. Example: fraction 0.6 and bar 20 give 4, which
                            ' leaves a rectangle 12 high.
                            current._height = (1.0F - GetOperationHeight(opProps)) * barHeight / 2.0F
                            ' The rectangle is built from the clipped start and end; the width is the distance
                            ' between the two x positions.
                            box = New RectangleF(CSng(canvas.ChartArea.Left + opStart * GetTickSpacingX(canvas)), top + res._halfGap + current._height, CSng(canvas.ChartArea.Left + opEnd * GetTickSpacingX(canvas) - (canvas.ChartArea.Left + opStart * GetTickSpacingX(canvas))), Math.Max(barHeight - current._height * 2.0F, 0.0F))
                            ' The rectangle's height is kept at zero or more, so a fraction above
                            ' 1 cannot give a negative height.
                            SetOperationRectangle(current, CType(box, RectangleF))

                            If current.Segments IsNot Nothing Then
                                doneWeight = 0.0
                                ' Offset and duration use the unclipped dates, so each segment's
                                ' share is measured over the whole operation and not just its
                                ' visible part.
                                offset = GetOperationStartDate(current) - visibleStart
                                duration = GetOperationEndDate(current) - GetOperationStartDate(current)
                                lastSeg = GetOperationSegmentCount(current.Segments) - 1
                                For segIndex = 0 To lastSeg
                                    ' Each segment ends at the cumulative weight fraction of the
                                    ' duration, capped at the period. Example: offset -10,
                                    ' duration 40, weights 1 and 3: the first ends at 0 and is
                                    ' skipped, and the second spans 0 to 30.
                                    segEnd = Math.Min(offset + duration * ((doneWeight + GetSegmentWeight(op.Segments(segIndex))) / totalWeight), GetCurrentPeriod())
                                    If segEnd > 0.0 Then
                                        segStart = Math.Max(0.0, offset + duration * (doneWeight / totalWeight))
                                        ' The first segment that starts past the window stops the
                                        ' loop, and the remaining segments keep their reset
                                        ' rectangles.
                                        If Not (segStart <= GetCurrentPeriod()) Then Exit For
                                        ' Zero-width segments keep the empty rectangle they were
                                        ' given above.
                                        If segStart <> segEnd Then
                                            ' A segment with its own style takes its inset from
                                            ' that style's height; otherwise it uses the
                                            ' operation's style.
                                            If GetSegmentStyle(current.Segments(segIndex)) Is Nothing Then
                                                SetSegmentHalfGap(current.Segments(segIndex), (1.0F - GetOperationHeight(opProps)) * barHeight / 2.0F)
                                            Else
                                                SetSegmentHalfGap(current.Segments(segIndex), (1.0F - GetOperationHeight(GetSegmentStyle(current.Segments(segIndex)))) * barHeight / 2.0F)
                                            End If
                                            SetSegmentRectangle(current.Segments(segIndex), New RectangleF(CSng(canvas.ChartArea.Left + segStart * GetTickSpacingX(canvas)), top + res._halfGap + GetSegmentHalfGap(current.Segments(segIndex)), CSng(segEnd * GetTickSpacingX(canvas) - segStart * GetTickSpacingX(canvas)), Math.Max(barHeight - GetSegmentHalfGap(current.Segments(segIndex)) * 2.0F, 0.0F)))
                                        End If
                                    End If
                                    ' The weight is added even for skipped segments, so the
                                    ' positions of later segments stay correct.
                                    doneWeight += GetSegmentWeight(current.Segments(segIndex))
                                Next
                            End If
                        End If

                        current = Nothing
                    Next

                    ' Load data is converted only when there is a positive maximum to scale by and
                    ' the bar coordinates exist.
                    If res._maxValue > 0.0F And res._barCoordinates IsNot Nothing Then
                        visibleEnd = CSng(visibleStart + GetCurrentPeriod())

                        ' Row 0 holds the time and row 1 the value; rows 2 and 3 receive x and y.
                        ' Points outside the window get NaN. The y value is a distance inside the
                        ' row, since top is not added. Example: bar 20, value 5, max 10, halfGap
                        ' 10 gives 20.
                        upper = GetArrayUpperBound(res._barCoordinates, 1)
                        For idx = 0 To upper
                            If res._barCoordinates(0, idx) < visibleStart Or res._barCoordinates(0, idx) > visibleEnd Then
                                res._barCoordinates(2, idx) = Single.NaN
                                res._barCoordinates(3, idx) = Single.NaN
                            Else
                                res._barCoordinates(2, idx) = CSng(canvas.ChartArea.Left + Math.Max(0.0, res._barCoordinates(0, idx) - visibleStart) * GetTickSpacingX(canvas))
                                res._barCoordinates(3, idx) = barHeight * res._barCoordinates(1, idx) / res._maxValue + res._halfGap
                            End If
                        Next

                        ' Profile points use the same layout and scaling as the bar coordinates.
                        upper = GetArrayUpperBound(res._profileCoordinates, 1)
                        For idx = 0 To upper
                            If res._profileCoordinates(0, idx) < visibleStart Or res._profileCoordinates(0, idx) > visibleEnd Then
                                res._profileCoordinates(2, idx) = Single.NaN
                                res._profileCoordinates(3, idx) = Single.NaN
                            Else
                                res._profileCoordinates(2, idx) = CSng(canvas.ChartArea.Left + Math.Max(0.0, res._profileCoordinates(0, idx) - visibleStart) * GetTickSpacingX(canvas))
                                res._profileCoordinates(3, idx) = barHeight * res._profileCoordinates(1, idx) / res._maxValue + res._halfGap
                            End If
                        Next

                        ' Each column holds a start time and value in rows 0 and 1 and an end time
                        ' and value in rows 2 and 3. It is hidden only when it lies wholly outside
                        ' the window. Only the x positions are clamped at the left edge.
                        upper = GetArrayUpperBound(res._segmentGeometry, 1)
                        For idx = 0 To upper
                            If res._segmentGeometry(2, idx) < visibleStart Or res._segmentGeometry(0, idx) > visibleEnd Then
                                res._segmentGeometry(4, idx) = Single.NaN
                                res._segmentGeometry(5, idx) = Single.NaN
                                res._segmentGeometry(6, idx) = Single.NaN
                                res._segmentGeometry(7, idx) = Single.NaN
                            Else
                                res._segmentGeometry(4, idx) = CSng(canvas.ChartArea.Left + Math.Max(0.0, res._segmentGeometry(0, idx) - visibleStart) * GetTickSpacingX(canvas))
                                res._segmentGeometry(5, idx) = barHeight * res._segmentGeometry(1, idx) / res._maxValue + res._halfGap
                                res._segmentGeometry(6, idx) = CSng(canvas.ChartArea.Left + Math.Max(0.0, res._segmentGeometry(2, idx) - visibleStart) * GetTickSpacingX(canvas))
                                res._segmentGeometry(7, idx) = barHeight * res._segmentGeometry(3, idx) / res._maxValue + res._halfGap
                            End If
                        Next
                    End If

                    ' Lines are converted against the window bounds and the top of the inner
                    ' rectangle, scaled by the same bar height and maximum.
                    lastLine = GetResourceLineCount(res.Lines) - 1
                    For lineIndex = 0 To lastLine
                        ComputeLinePixelPoints(res.Lines(lineIndex), visibleStart, visibleStart + GetCurrentPeriod(), ViewStart, ChartHeight, canvas, barHeight, GetResourceInnerRectangle(res).Top, res._maxValue)
                    Next

                    ' The next resource starts directly below this row's full rectangle, half gaps
                    ' included.
                    top += GetResourceRectangle(res).Height
                End If
            Next
        End Sub

    End Class
End Namespace
