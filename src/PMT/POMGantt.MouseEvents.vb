' Handles mouse input on the Gantt control and converts dates into chart periods. A press on an
' empty spot toggles resource highlighting and redraws the canvas. Moving with the left button
' held starts one of four actions: dragging an operation, resizing a resource row, drawing a zoom
' rectangle or drawing a selection rectangle. The action chosen depends on the modifier keys and
' the chart settings. The drag state goes into shared fields such as DraggedOperation,
' DraggedResource, VisibleBounds and _dragEdge, and a repaint is requested after each change.
Option Explicit On
Option Strict On

Imports System.Math
Imports System.Windows.Forms.Cursors
Imports System.Linq
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports C1.Win.C1FlexGrid.Framework
Imports System.ComponentModel.Design

Namespace PMT
Partial Public Class POMGantt
    Inherits UserControl

#Region "Point Conversion"

    ''' <summary>
    ''' Returns the span from baseDate to curDate in the chart's current unit. The Seconds case
    ''' returns the DateDiff result unscaled. The other cases divide it by 604800, 86400, 3600, 60,
    ''' 2678400 and 31536000, which are the seconds in a week, a day, an hour, a minute, a 31-day
    ''' month and a 365-day year. For example, 36 hours in Days mode gives 129600 / 86400 = 1.5.
    ''' </summary>
    Public Function GetPeriodFromDate(ByVal baseDate As Date, ByVal curDate As Date) As Double
        Select Case Defaults.ChartStore.UnitsStore
            Case GanttProperties.DateUnits.Weeks
                Return DateDiff(CStr(LookupText(56196)), baseDate, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 604800

            Case GanttProperties.DateUnits.Days
                Return DateDiff(CStr(LookupText(56196)), baseDate, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 86400

            Case GanttProperties.DateUnits.Hours
                Return DateDiff(CStr(LookupText(56196)), baseDate, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 3600

            Case GanttProperties.DateUnits.Minutes
                Return DateDiff(CStr(LookupText(56196)), baseDate, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60

            Case GanttProperties.DateUnits.Month
                ' A month counts as 31 days here, so a 30-day span gives 2592000 / 2678400, about
                ' 0.97.
                Return DateDiff(CStr(LookupText(56196)), baseDate, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 2678400

            Case GanttProperties.DateUnits.Seconds
                Return DateDiff(CStr(LookupText(56196)), baseDate, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

            Case GanttProperties.DateUnits.Years
                Return DateDiff(CStr(LookupText(56196)), baseDate, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 31536000

            Case Else
                ' Any unit not listed falls back to days.
                Return DateDiff(CStr(LookupText(56196)), baseDate, curDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 86400
        End Select
    End Function

#End Region

#Region "Invalidate"

    ''' <summary>
    ''' MyBase.Refresh is not called, so the repaint goes only through RenderEntireCanvas.
    ''' </summary>
    Public Overrides Sub Refresh()
        ' Exceptions from RenderEntireCanvas are discarded, so Refresh never throws to its caller.
        Try
            RenderEntireCanvas()
        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region "Defaults (TimeLine, FlexGrid)"
#End Region

#Region "Mouse Events"

#Region "MouseDown"
    Private Sub HandleMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim clickedOperation As Operation = GetOperationFromPosition(e.X, e.Y)
        ' OperationClick is raised on every press, even when no operation is under the pointer and
        ' clickedOperation is Nothing.
        RaiseEvent OperationClick(clickedOperation, e)

        ' Highlighting only reacts to presses on empty space. Alt is excluded because Alt with a
        ' drag draws a selection rectangle in HandleMouseMove.
        If clickedOperation Is Nothing And Defaults.Chart.ResourceHighlighting.Mode <> GanttProperties.ResourceHighlightingModes.NoHighlighting And Not ((ModifierKeys And Keys.Alt) = Keys.Alt) Then
            ' With CaptionAreaOnly set, presses to the right of the chart area's left edge never
            ' change the highlighting.
            If e.X > _canvasInfo.ChartArea.Left And Defaults.Chart.ResourceHighlighting.CaptionAreaOnly Then
                Return
            End If

            Dim clickedResource As Resource = GetResourceFromPosition(e.Y)
            If clickedResource Is Nothing Then
                Return
            End If

            Dim cancel As Boolean = False
            ' When cancel comes back True, nothing is toggled or redrawn.
            RaiseEvent ResourceSelectionChanged(clickedResource, cancel)
            If cancel Then
                Return
            End If

            ' In single-toggle mode at most one resource stays in the collection. Clicking a
            ' different resource deselects the stored one and empties the collection. Clicking the
            ' same resource lets the toggle below deselect it.
            If Defaults.Chart.ResourceHighlighting.Mode = GanttProperties.ResourceHighlightingModes.SingleResourceToggle And _connectorItems.Count > 0 Then
                ' Collection indexes start at 1, so this reads the first stored resource.
                Dim previousResource As Resource = CType(_connectorItems(1), Resource)
                If clickedResource.Key <> previousResource.Key Then
                    previousResource.Selected = False
                    _connectorItems.Clear()
                End If
            End If

            clickedResource.Selected = Not clickedResource.Selected
            If clickedResource.Selected Then
                ' The resource Key is used as the collection key, which lets Remove find the entry
                ' by key alone.
                _connectorItems.Add(clickedResource, clickedResource.Key)
            Else
                _connectorItems.Remove(clickedResource.Key)
            End If

            RenderEntireCanvas()
        End If
    End Sub
#End Region

#Region "MouseMove"
    Private Sub HandleMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim style As GanttProperties.OperationProperties
        Dim operationJob As Job

        If _canvasInfo Is Nothing Then
            Return
        End If

        ' A new drag starts only when nothing is already being dragged and the left button is
        ' held.
        If DraggedOperation Is Nothing And e.Button = MouseButtons.Left Then
            ' Operation drags and row resizing need no modifier keys. Ctrl and Alt select the
            ' rectangle modes further down.
            If ModifierKeys = Keys.None Then
                DraggedOperation = GetOperationFromPosition(e.X, e.Y)
                If DraggedOperation IsNot Nothing Then
                    If DraggedOperation.Style IsNot Nothing Then
                        ' The style is taken from the first source found, in this order: the
                        ' operation's own style, its type id, the job's style, the job's type id,
                        ' and finally Defaults.Operation.
                        style = DraggedOperation.Style
                    Else
                        If DraggedOperation.TypeId > -1 Then
                            style = Me(DraggedOperation.TypeId)
                        Else
                            style = Nothing
                        End If

                        If style Is Nothing Then
                            operationJob = CType(_jobs(DraggedOperation.Job), Job)
                            If operationJob.OperationStyle IsNot Nothing Then
                                style = operationJob.OperationStyle
                            Else
                                If operationJob.OperationTypeId > -1 Then
                                    style = Me(operationJob.OperationTypeId)
                                Else
                                    style = Nothing
                                End If

                                If style Is Nothing Then
                                    style = Defaults.Operation
                                End If
                            End If
                        End If
                    End If

                    If style.AllowDraggingStore <> DragTypes.NotAllowed Then
                        ' Stores where the pointer grabbed the operation, relative to its
                        ' rectangle. A press at (130, 45) on a bar whose rectangle starts at (100,
                        ' 40) stores (30, 5).
                        ViewportSize.Width = CInt(e.X - DraggedOperation.Rectangle.Left)
                        ViewportSize.Height = CInt(e.Y - DraggedOperation.Rectangle.Top)
                        Me.Cursor = Cursors.Hand
                        _dragType = style.AllowDragging
                        Me.Invalidate()
                    Else
                        ' A style that forbids dragging clears the drag state, so the next move
                        ' tries again.
                        DraggedOperation = Nothing
                        _dragType = DragTypes.NotAllowed
                        Me.Cursor = Defaults.NoCursor
                    End If
                ElseIf Defaults.Chart.AllowResourceResizing Then
                    ' Row resizing starts only in the caption area, and only within 10 pixels of a
                    ' row's top or bottom edge.
                    If e.X <= _canvasInfo.ChartArea.Left Then
                        HoveredResource = GetResourceFromPosition(e.Y)
                        If HoveredResource IsNot Nothing Then
                            If e.Y - HoveredResource.Rectangle.Top <= 10 Or HoveredResource.Rectangle.Bottom - e.Y <= 10 Then
                                ' On rows of 20 pixels or less the two tests overlap. On a
                                ' 15-pixel row, a point 5 pixels below the top is also 10 above
                                ' the bottom, and it counts as the top edge.
                                _isScrolling = (e.Y - HoveredResource.Rectangle.Top <= 10)
                                If _isScrolling Then
                                    ' Grabbing a top edge targets the row above, and grabbing a
                                    ' bottom edge targets the row below. The one-pixel step past
                                    ' the edge picks that neighbour.
                                    DraggedResource = GetResourceFromPosition(HoveredResource.Rectangle.Top - 1)
                                Else
                                    DraggedResource = GetResourceFromPosition(HoveredResource.Rectangle.Bottom + 1)
                                End If

                                If DraggedResource IsNot Nothing Then
                                    Me.Cursor = Cursors.HSplit
                                    Me.Invalidate()
                                Else
                                    ' With no neighbouring row, such as the top edge of the first
                                    ' row, no resize starts.
                                    HoveredResource = Nothing
                                End If
                            Else
                                HoveredResource = Nothing
                                DraggedResource = Nothing
                            End If
                        End If
                    End If
                End If
            ElseIf (ModifierKeys And Keys.Control) = Keys.Control And Defaults.Chart.AllowZoom Then
                ' A zero-size rectangle at the pointer is the anchor that later moves grow into
                ' the zoom area.
                VisibleBounds = New Rectangle(e.X, e.Y, 0, 0)
                _dragEdge = GanttHitArea.ZoomArea
                Me.Invalidate()
            ElseIf (ModifierKeys And Keys.Alt) = Keys.Alt And Defaults.Chart.ResourceHighlighting.Mode = GanttProperties.ResourceHighlightingModes.MultipleResourceToggle Then
                VisibleBounds = New Rectangle(e.X, e.Y, 0, 0)
                _dragEdge = GanttHitArea.SelectionArea
                Me.Invalidate()
            End If
        End If
    End Sub
#End Region

#Region "MouseDoubleClick"
    Private Sub HandleMouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Double-clicks in the caption area go to resources and the rest go to operations. The hit
        ' test can return Nothing, and that value is passed on to the handlers.
        If e.X <= _canvasInfo.ChartArea.Left Then
            RaiseEvent ResourceDblClick(GetResourceFromPosition(e.Y), e)
        Else
            RaiseEvent OperationDblClick(GetOperationFromPosition(e.X, e.Y), e)
        End If
    End Sub
#End Region

#End Region

End Class
End Namespace
