' Handles mouse movement over the Gantt chart. It turns the pointer position into a period, a
' resource row and possibly an operation, and from these sets the cursor, the tooltip text, hover
' highlighting and a series of notification events. Each move first reports the floored period and
' may show a row-resize cursor in the caption column, then stops early while VisibleBounds or
' HoveredResource is set. Otherwise it looks up the operation under the pointer and picks one of
' three tooltip modes: load-view lines and loads, resource captions, or operations. Fields such as
' _sourceResource, _labelText, _selectedResource2, ScrollOffset, _captionText, HoveredOperation
' and HoveredJob persist between calls, so repeated moves over the same target skip redundant
' events and tooltip updates.
Imports C1.Win.C1FlexGrid
Imports C1.Win.FlexChart
Imports GanttProperties

Namespace PMT
Partial Public Class POMGantt
    Inherits UserControl

#Region "ToolTip"

    ''' <summary>
    ''' Runs on every mouse move and does nothing until _canvasInfo exists, since the caption-column
    ''' and resize tests below read its ChartArea.
    ''' </summary>
    Private Sub HandleChartMouseMove(sender As Object, e As MouseEventArgs)
        Dim tooltipString As String
        Dim period As Double
        Dim operations As List(Of String)
        Dim dragResource As Resource
        Dim loc As PositionInfo
        Dim resizeResource As Resource
        Dim hitresource As Resource
        Dim lineCaptions As String
        Dim lineData As ResourceLineData
        Dim loadTooltip As String

        If _canvasInfo Is Nothing Then Return

        If DraggedOperation Is Nothing Then
            period = GetPeriodFromPoint(e.X, False, False)
            ' The fractional period is floored, so a pointer at period 7.8 reports 7; a
            ' positive-infinity result is not announced.
            period = Math.Floor(period)

            If Not Double.IsPositiveInfinity(period) Then
                ' Handler exceptions are swallowed so a failing NewMousePosition subscriber cannot
                ' stop the cursor and tooltip handling below.
                Try
                    RaiseEvent NewMousePosition(period)
                Catch ex As Exception
                End Try
            End If

            'Resize cursor on the border of a resource caption
            If Defaults.Chart.AllowResourceResizing Then
                If HoveredResource Is Nothing Then
                    ' The resize cursor applies only in the caption column left of the chart area,
                    ' and only while no resource is hovered.
                    If e.X <= _canvasInfo.ChartArea.Left Then
                        resizeResource = GetResourceFromPosition(e.Y)
                        ' If no row is under the pointer the cursor is left as it was.
                        If resizeResource IsNot Nothing Then
                            ' For a row spanning Y 100 to 140, pointers at Y 100 to 110 or 130 to
                            ' 140 get the split cursor; the last two checks keep it off within 10
                            ' px of the chart area's top and bottom.
                            If (e.Y - resizeResource.Rectangle.Top <= 10.0F Or resizeResource.Rectangle.Bottom - e.Y <= 10.0F) And e.Y > _canvasInfo.ChartArea.Top + 10.0F And e.Y < _canvasInfo.ChartArea.Bottom - 10.0F Then
                                Me.Cursor = Cursors.HSplit
                            Else
                                Me.Cursor = Defaults.DefaultCursor
                            End If
                        End If
                    Else
                        Me.Cursor = Defaults.DefaultCursor
                    End If
                End If
            End If
        End If

        ' While VisibleBounds.X holds anything above Integer.MinValue, or a resource is hovered
        ' (next check), the control only repaints and no tooltip or hover logic runs.
        If VisibleBounds.X > Integer.MinValue Then
            Me.Invalidate()
            Return
        End If

        If HoveredResource IsNot Nothing Then
            Me.Invalidate()
            Return
        End If

#Region "operation Drag"
        ' Refreshed on every move that gets here, holding the operation under the pointer or
        ' Nothing; the branches below compare it with HoveredOperation to detect entering,
        ' staying, switching and leaving.
        _dragOperation = GetOperationFromPosition(e.X, e.Y)
        If DraggedOperation IsNot Nothing Then
            Me.Invalidate()
            RaiseEvent OperationMoveInProgress(_dragStartPeriod, DraggedOperation, _selectedResource)
        End If
#End Region 'operation Drag

        ' Reached when the pointer is over no operation and none was hovered before; X then
        ' decides between the chart area and the caption column.
        If _dragOperation Is Nothing And HoveredOperation Is Nothing Then
            hitresource = GetResourceFromPosition(e.Y)

            If e.X > _canvasInfo.ChartArea.Left Then
                ' Moving from the caption column into the chart ends any caption hover and clears
                ' its tooltip.
                If _sourceResource IsNot Nothing Then
                    RaiseEvent ResourceCaptionExit(_sourceResource)
                    _sourceResource = Nothing
                    m_TipGantt.SetToolTip(Me, "")
                End If

                If hitresource IsNot Nothing Then
                    ' Only rows in the Loads view get line and load tooltips; other rows clear
                    ' them.
                    Dim isLoadView As Boolean = hitresource.ViewType = Resource.ViewTypes.Loads
                    period = GetPeriodFromPoint(e.X, False, False)
                    period = Math.Floor(period)

                    If isLoadView Then

#Region "Resource lines tooltip"
                        If hitresource.Lines IsNot Nothing Then
                            operations = New List(Of String)(5)
                            lineCaptions = ""

                            For lineIndex As Integer = 0 To hitresource.Lines.Count - 1
                                lineData = hitresource.Lines(lineIndex)
                                ' Points are scanned in order and the scan stops at the first
                                ' point right of the pointer, so it relies on points ascending in
                                ' X.
                                For pointIndex As Integer = 0 To lineData.GetPixelPoints().Length - 1
                                    If e.X < lineData.GetPixelPoints()(pointIndex).X Then Exit For

                                    ' A point matches when it is the last one at or left of the
                                    ' pointer, so the pointer lies on the step from it to the next
                                    ' point.
                                    If lineData.GetPixelPoints()(pointIndex).X <= e.X AndAlso (pointIndex >= lineData.GetPixelPoints().Length - 1 OrElse lineData.GetPixelPoints()(pointIndex + 1).X > e.X) Then
                                        ' Vertical tolerance is the line width plus 3 px each way:
                                        ' a point at Y 100 on a 2 px line accepts Y 95 to 105.
                                        If lineData.GetPixelPoints()(pointIndex).Y - lineData.LineStyle.Width - 3.0F <= e.Y And e.Y <= lineData.GetPixelPoints()(pointIndex).Y + lineData.LineStyle.Width + 3.0F Then
                                            operations.Add(lineData.Caption)
                                            lineCaptions &= lineData.Caption
                                            ' Leaves only the point loop, so each line adds at
                                            ' most one caption.
                                            Exit For
                                        End If
                                    End If
                                Next
                            Next

                            ' The joined captions serve as a change key: no match clears
                            ' _labelText, and a new set is formatted and shown, returning before
                            ' the load tooltip.
                            tooltipString = ""
                            If operations.Count = 0 Then
                                _labelText = ""
                            ElseIf lineCaptions <> _labelText Then
                                _labelText = lineCaptions
                                RaiseEvent FormatLineTooltip(period, hitresource, operations)
                                ' FormatLineTooltip gets the caption list for handlers to edit;
                                ' the list is checked again before joining.
                                If operations IsNot Nothing Then
                                    For i As Integer = 0 To operations.Count - 1
                                        If Len(operations(i)) > 0 Then
                                            ' Non-empty fragments are joined with
                                            ' ToolTipFragmentDelimiter: fragments "A", "" and "B"
                                            ' with delimiter "; " give "A; B".
                                            tooltipString += IIf(i = 0, "", Defaults.Chart.ToolTipFragmentDelimiter) + operations(i)
                                        End If
                                    Next
                                    m_TipGantt.SetToolTip(Me, tooltipString)
                                    Return
                                End If
                            End If
                        End If
#End Region 'Resource lines tooltip

#Region "Machine loading"
                        ' The load tooltip is rebuilt only when the row or the floored period
                        ' changes; ScrollOffset stores the last period here.
                        If _selectedResource2 IsNot Nothing Then
                            If hitresource.Key = _selectedResource2.Key And period = ScrollOffset Then Return
                        End If

                        ' Starts empty, and whatever loadTooltip holds after FormatLoadTooltip is
                        ' shown.
                        loadTooltip = ""
                        RaiseEvent FormatLoadTooltip(period, hitresource, loadTooltip)
                        m_TipGantt.SetToolTip(Me, loadTooltip)
                        _selectedResource2 = hitresource
                        ScrollOffset = period
#End Region 'Machine loading

                    Else
                        m_TipGantt.SetToolTip(Me, "")
                        _selectedResource2 = Nothing
                        ' NaN equals no period, so the next load hover always rebuilds.
                        ScrollOffset = Double.NaN
                    End If
                Else
                    m_TipGantt.SetToolTip(Me, "")
                    _selectedResource2 = Nothing
                    ScrollOffset = Double.NaN
                End If
            Else

#Region "Resource caption tooltip"
                ' In the caption column the load-tooltip memory is reset, so returning to the
                ' chart rebuilds it.
                _selectedResource2 = Nothing
                ScrollOffset = Double.NaN

                If hitresource IsNot Nothing Then
                    If _sourceResource IsNot Nothing Then
                        ' Staying on a caption with the same Key does nothing, so
                        ' ResourceCaptionEnter fires once per entry.
                        If _sourceResource.Key = hitresource.Key Then Return
                    End If
                    If _sourceResource IsNot Nothing Then
                        RaiseEvent ResourceCaptionExit(_sourceResource)
                    End If

                    _sourceResource = hitresource
                    ' The caption is the default text; what tooltipString holds after
                    ' ResourceCaptionEnter is shown.
                    tooltipString = _sourceResource.Caption
                    RaiseEvent ResourceCaptionEnter(_sourceResource, tooltipString)
                    m_TipGantt.SetToolTip(Me, tooltipString)
                ElseIf _sourceResource IsNot Nothing Then
                    ' Leaving all rows ends the caption hover.
                    RaiseEvent ResourceCaptionExit(_sourceResource)
                    _sourceResource = Nothing
                    m_TipGantt.SetToolTip(Me, "")
                End If
#End Region 'Resource caption tooltip

            End If
        Else

#Region "operation Tooltip"
            operations = New List(Of String)(5)
            dragResource = Nothing
            loc = Nothing
            ' loc is built only when an operation is under the pointer; each branch below that
            ' reads loc is reached only with _dragOperation set, because this Else needs
            ' _dragOperation or HoveredOperation set and the leave branch is the one without it.
            If _dragOperation IsNot Nothing Then
                dragResource = CType(VisibleResources(_dragOperation.Resource), Resource)
                loc = New PositionInfo(CSng(e.X), CSng(e.Y), dragResource)
            End If

            If HoveredOperation Is Nothing Then
                'Entering an operation
                For i As Integer = 0 To loc.Operations.Count - 1
                    Dim op As Operation = loc.Operations(i)
                    ' One fragment per operation at the pointer position, built from its caption
                    ' followed by its resource.
                    operations.Add(op.Caption & "" & op.Resource & "")
                Next

                HoveredOperation = _dragOperation
                ' OperationEnter receives the operations at the position, whether a drag is
                ' active, and the fragment list for handlers to edit before it is joined.
                RaiseEvent OperationEnter(loc.Operations, DraggedOperation IsNot Nothing, operations)

                tooltipString = ""
                If operations IsNot Nothing Then
                    For i As Integer = 0 To operations.Count - 1
                        If Len(operations(i)) > 0 Then
                            tooltipString += IIf(i = 0, "", Defaults.Chart.ToolTipFragmentDelimiter) + operations(i)
                        End If
                    Next
                End If
                m_TipGantt.SetToolTip(Me, tooltipString)
                ' Remembers the position Id shown, so later moves over the same operation skip
                ' work until the Id changes.
                _captionText = loc.Id

                ' All operations of the job are repainted in its HoverStyle, so hovering one
                ' operation highlights the whole job.
                HoveredJob = CType(_jobs(HoveredOperation.Job), Job)
                If HoveredJob.HoverStyle IsNot Nothing Then
                    For i As Integer = 0 To HoveredJob._operations.Count - 1
                        InvalidateOperation(HoveredJob._operations(i), CType(HoveredJob.HoverStyle, GanttProperties.OperationProperties))
                    Next
                End If

            ElseIf _dragOperation Is Nothing Then
                'Leaving an operation
                RaiseEvent OperationExit(HoveredOperation, DraggedOperation IsNot Nothing)
                _captionText = ""
                m_TipGantt.SetToolTip(Me, "")

                If HoveredJob.HoverStyle IsNot Nothing Then
                    For i As Integer = 0 To HoveredJob._operations.Count - 1
                        ' On leaving, operations on visible resources are repainted with their
                        ' normal style.
                        If VisibleResources.Contains(HoveredJob._operations(i).Resource) Then
                            InvalidateOperation(HoveredJob._operations(i))
                        End If
                    Next
                End If

                ' Clearing both returns the next move over an operation to the entering branch.
                HoveredOperation = Nothing
                HoveredJob = Nothing

            ElseIf HoveredOperation.Key = _dragOperation.Key Then
                'Still on the same operation
                If _captionText = loc.Id Then Return

                ' Same operation at a new position Id: the tooltip is rebuilt for the operations
                ' at the new spot.
                For i As Integer = 0 To loc.Operations.Count - 1
                    Dim op As Operation = loc.Operations(i)
                    operations.Add(op.Caption & "" & op.Resource & "")
                Next

                RaiseEvent OperationEnter(loc.Operations, DraggedOperation IsNot Nothing, operations)

                tooltipString = ""
                If operations IsNot Nothing Then
                    For i As Integer = 0 To operations.Count - 1
                        If Len(operations(i)) > 0 Then
                            tooltipString += IIf(i = 0, "", Defaults.Chart.ToolTipFragmentDelimiter) + operations(i)
                        End If
                    Next
                End If
                m_TipGantt.SetToolTip(Me, tooltipString)
                _captionText = loc.Id

            Else
                'Moving from one operation to another
                RaiseEvent OperationExit(HoveredOperation, DraggedOperation IsNot Nothing)

                ' The old job's operations are repainted normally only when the new operation
                ' belongs to another job; within one job the highlight stays.
                If HoveredJob.Key <> _dragOperation.Job Then
                    For i As Integer = 0 To HoveredJob._operations.Count - 1
                        InvalidateOperation(HoveredJob._operations(i))
                    Next
                End If

                For i As Integer = 0 To loc.Operations.Count - 1
                    Dim op As Operation = loc.Operations(i)
                    operations.Add(op.Caption & "" & op.Resource & "")
                Next

                RaiseEvent OperationEnter(loc.Operations, DraggedOperation IsNot Nothing, operations)

                tooltipString = ""
                If operations IsNot Nothing Then
                    For i As Integer = 0 To operations.Count - 1
                        If Len(operations(i)) > 0 Then
                            tooltipString += IIf(i = 0, "", Defaults.Chart.ToolTipFragmentDelimiter) + operations(i)
                        End If
                    Next
                End If
                m_TipGantt.SetToolTip(Me, tooltipString)
                _captionText = loc.Id

                ' HoveredJob is compared before being reassigned, so the highlight moves only
                ' across jobs.
                If HoveredJob.Key <> _dragOperation.Job Then
                    HoveredJob = CType(_jobs(_dragOperation.Job), Job)
                    If HoveredJob.HoverStyle IsNot Nothing Then
                        For i As Integer = 0 To HoveredJob._operations.Count - 1
                            InvalidateOperation(HoveredJob._operations(i), CType(HoveredJob.HoverStyle, GanttProperties.OperationProperties))
                        Next
                    End If
                End If
                ' Set last, after the old job was compared, so the next move sees the new
                ' operation as hovered.
                HoveredOperation = _dragOperation
            End If
#End Region 'operation Tooltip

        End If
    End Sub

#End Region

End Class
End Namespace
