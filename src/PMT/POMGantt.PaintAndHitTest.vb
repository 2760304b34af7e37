' Draws the interactive overlays of the Gantt control and answers hit-test and drop-validity
' questions in chart periods. OnPaint first copies the prebuilt buffer to the screen, then draws
' one of two overlays: a drag preview of the dragged operation, or a selection rectangle with a
' horizontal line at the mouse. While dragging, the preview relies on GetPeriodFromPoint,
' GetResourceFromPosition and IsDropAllowed to find the target slot and judge it. ResetZoom
' rebuilds VisibleResources from every resource and raises OnZoom. The final members are accessors
' and the horizontal scroll handler.
Imports C1.Win.C1FlexGrid
Imports PMT.POMGantt
Imports System.Drawing.Drawing2D

Namespace PMT
Partial Public Class POMGantt

    Inherits UserControl

#Region "Events & Declarations"
#End Region

#Region "Fields & Properties"

    'Resources displayed in screen



#End Region

#Region "Role Events"

    ''' <summary>
    ''' Without a render buffer nothing is painted, not even the overlays, because each overlay is
    ''' drawn over the buffered image.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim dPeriods As Double
        Dim Valid As Boolean
        Dim MousePoint As Point
        Dim Selection As Rectangle
        Dim SelectionColor As Color

        Dim G As Graphics, dX As Integer, dY As Integer

        Dim Marker As RectangleF
        Dim MarkerWidth As Integer

        If _graphicsBuffer Is Nothing Or e.Graphics Is Nothing Then Exit Sub

        _graphicsBuffer.Render(e.Graphics)

        ' While an operation is dragged, only the drop preview is drawn, and the method returns
        ' before the selection rectangle and the hover line.
        If Not DraggedOperation Is Nothing Then

            MousePoint = PointToClient(MousePosition) - ViewportSize
            ' The mouse point is shifted by ViewportSize before conversion. Holding Shift passes
            ' False as the second flag of GetPeriodFromPoint.
            _dragStartPeriod = CSng(GetPeriodFromPoint(MousePoint.X, Not ((ModifierKeys And Keys.Shift) = Keys.Shift) And _isDragging, True))

            ' An infinite period means the pointer maps to no usable period, so no preview is
            ' drawn.
            If Single.IsInfinity(_dragStartPeriod) Then Exit Sub

            MousePoint = PointToClient(MousePosition) - ViewportSize
            _selectedResource = GetResourceFromPosition(MousePoint.Y)

            If _selectedResource Is Nothing Then Exit Sub

            ' dPeriods is the span from the drop start to the end returned by GetProductiveTime on
            ' the target resource. For example, a start of 10 with a result of 12 gives 2 periods,
            ' so the bar is 2 * TickSpacingX pixels wide.
            dPeriods = DraggedOperation.GetProductiveTime(_dragStartPeriod, _selectedResource) - _dragStartPeriod

            Valid = IsDropAllowed(_dragStartPeriod, _dragStartPeriod + DraggedOperation.ProcessingTime, DraggedOperation, _selectedResource, _dragType)
            ' The event is raised before painting, and Valid is read afterwards to choose between
            ' the moving and the invalid bar style.
            RaiseEvent ValidateOperationPosition(DraggedOperation, _dragStartPeriod, _selectedResource, Valid)

            ' Paint time marker
            G = e.Graphics

            If Valid Then
                ' X is the distance of the drop period from the chart origin, which is StartDate,
                ' else ViewStart, else MinDate, scaled by tick spacing. For example, period 15,
                ' origin 10, TickSpacingX 20 and ChartArea.Left 100 give dX = 200.
                dX = CInt((_dragStartPeriod - IIf(Double.IsNaN(StartDate), IIf(Double.IsNaN(ViewStart), MinDate, ViewStart), StartDate)) * _canvasInfo.TickSpacingX + _canvasInfo.ChartArea.Left)
                Marker = _selectedResource.Rectangle
                ' The bar sits below the target row's top edge, offset by the row's half gap plus
                ' the dragged operation's height.
                dY = CInt(Marker.Top + _selectedResource._halfGap + DraggedOperation._height)

                MarkerWidth = CInt(dPeriods * _canvasInfo.TickSpacingX)
                Marker = DraggedOperation.Rectangle

                DrawOperationBar(G, New Rectangle(dX, dY, MarkerWidth, CInt(Marker.Height)), Defaults.MovingOperationStore)
            Else
                dX = CInt((_dragStartPeriod - IIf(Double.IsNaN(PreviousEnd), IIf(Double.IsNaN(ViewStart), MinDate, ViewStart), StartDate)) * _canvasInfo.TickSpacingX + _canvasInfo.ChartArea.Left)
                Marker = _selectedResource.Rectangle
                dY = CInt(Marker.Top + _selectedResource._halfGap + DraggedOperation._height)

                MarkerWidth = CInt(dPeriods * _canvasInfo.TickSpacingX)
                Marker = DraggedOperation.Rectangle

                DrawOperationBar(G, New Rectangle(dX, dY, MarkerWidth, CInt(Marker.Height)), Defaults.InvalidOperationStore)

                ' The infinity stored here is the same "no valid period" sentinel tested after
                ' GetPeriodFromPoint.
                _dragStartPeriod = Single.PositiveInfinity
            End If

            Exit Sub
        End If

        MousePoint = PointToClient(MousePosition)

        ' Integer.MinValue in VisibleBounds.X means no selection anchor exists, so no rectangle is
        ' drawn.
        If VisibleBounds.X > Integer.MinValue Then
            ' Min and Abs normalize the rectangle for any drag direction. For example, anchor
            ' (50,80) and mouse (20,100) give X 20, Width 30, Y 80, Height 20.
            Selection.X = Math.Min(VisibleBounds.X, MousePoint.X)
            Selection.Width = Math.Abs(VisibleBounds.X - MousePoint.X)
            Selection.Y = Math.Min(VisibleBounds.Y, MousePoint.Y)
            Selection.Height = Math.Abs(VisibleBounds.Y - MousePoint.Y)

            If Selection.Width > 0 And Selection.Height > 0 Then
                If _dragEdge <> GanttHitArea.None Then
                    SelectionColor = Defaults.Chart.ResourceHighlighting.SelectionRectColor
                Else
                    SelectionColor = Defaults.InvalidOperationStore.FillColors(0)
                End If

                ' Both gradient ends use the same color, so the fill is solid.
                Using SelectionBrush As New LinearGradientBrush(Selection, SelectionColor, SelectionColor, Defaults.Operation.FillMode)
                    e.Graphics.FillRectangle(SelectionBrush, Selection)
                End Using
                e.Graphics.DrawRectangle(Pens.White, Selection)
            End If
        End If

        ' The horizontal guide line spans the chart area at the mouse Y, and only while a resource
        ' is hovered.
        If HoveredResource Is Nothing Then Exit Sub

        'Draw horizontal line
        e.Graphics.DrawLine(Pens.Black, _canvasInfo.ChartArea.Left, MousePoint.Y, _canvasInfo.ChartArea.Right, MousePoint.Y)

    End Sub

    ''' <summary>
    ''' The Static locals keep the last matched row's index and edges between calls for a shortcut.
    ''' Otherwise, a Y outside the chart area returns Nothing. Any other Y triggers a linear scan of
    ''' VisibleResources from index 1 for the first visible row whose rectangle holds Y, with both
    ''' edges inclusive. The scan result refreshes the cache.
    ''' </summary>
    Public Function GetResourceFromPosition(ByVal Y As Single) As Resource

        Static _layoutStep As Integer
        Static _rowBottom As Single
        Static _rowTop As Single

        Dim FirstResource As Integer
        Dim LastResource As Integer
        Dim ThisResource As Resource

        If _rowBottom <= Y And Y <= _rowTop And _layoutStep > 0 Then
            GetResourceFromPosition = VisibleResources.Item(_layoutStep)
            Exit Function
        ElseIf Y < _canvasInfo.ChartArea.Top Or _canvasInfo.ChartArea.Bottom < Y Then
            GetResourceFromPosition = Nothing
            Exit Function
        End If

        LastResource = Me.VisibleResources.Count
        FirstResource = 1

        While FirstResource <= LastResource
            ThisResource = VisibleResources.Item(FirstResource)

            If ThisResource.Visible Then
                If Y <= ThisResource.Rectangle.Bottom And ThisResource.Rectangle.Top <= Y Then
                    _layoutStep = FirstResource
                    _rowBottom = ThisResource.Rectangle.Bottom
                    _rowTop = ThisResource.Rectangle.Top
                    GetResourceFromPosition = ThisResource
                    Exit Function
                End If
            End If

            FirstResource = FirstResource + 1
        End While

        GetResourceFromPosition = Nothing

    End Function

    ''' <summary>
    ''' The date range is converted to periods and passed to the numeric overload.
    ''' </summary>
    Public Function GetOperationKeys(ByVal startPeriod As DateTime, ByVal endPeriod As DateTime, ByVal thisResource As String) As String()
        Return GetOperationKeys(GetPeriodFromDate(startPeriod), GetPeriodFromDate(endPeriod), thisResource)
    End Function

    ''' <summary>
    ''' The result is Nothing both for an unknown resource key, caught as a lookup exception, and
    ''' when no operation matches, so callers must test for Nothing rather than for an empty array.
    ''' </summary>
    Public Function GetOperationKeys(ByVal startPeriod As Double, ByVal endPeriod As Double, ByVal thisResource As String) As String()
        Dim thisOperation As Operation
        Dim ThisRes As Resource
        Dim Keys As String() = Nothing
        Dim KeyIndex As Integer = 0
        Dim Found As Boolean

        Try
            ThisRes = _resources.Item(thisResource)
        Catch ex As Exception
            Return Nothing
        End Try

        ' Only the first _operationCount entries of the resource's Operations are examined.
        Dim LastOperationIndex As Integer = ThisRes._operationCount - 1
        Dim i As Integer

        For i = 0 To LastOperationIndex
            thisOperation = ThisRes.Operations(i)
            Found = False

            ' An operation matches when its start or its end falls within the range, with both
            ' bounds inclusive.
            If (startPeriod <= thisOperation.StartDate And thisOperation.StartDate <= endPeriod) Then
                Found = True
            ElseIf (startPeriod <= thisOperation.EndDate And thisOperation.EndDate <= endPeriod) Then
                Found = True
            End If

            If Found Then
                ' The array grows by one slot per match, and both branches produce a length of
                ' KeyIndex + 1.
                If KeyIndex = 0 Then
                    Array.Resize(Keys, 1)
                Else
                    Array.Resize(Keys, KeyIndex + 1)
                End If
                Keys(KeyIndex) = thisOperation.Key
                KeyIndex += 1
            End If
        Next

        Return Keys
    End Function

    ''' <summary>
    ''' Returns the operations whose inclusive span contains the period. For example, at period 5,
    ''' operations spanning 2–5 and 5–8 both match. An unknown resource key yields an empty list.
    ''' </summary>
    Public Function GetOperationsAtPeriod(ByVal thisPeriod As Double, ByVal thisResource As String) As List(Of Operation)

        Dim result As New List(Of Operation)

        Dim ThisRes As Resource
        Dim thisOperation As Operation

        Try
            ThisRes = _resources.Item(thisResource)
        Catch ex As Exception
            Return result
        End Try

        With ThisRes

            Dim LastOperationIndex As Integer = ._operationCount - 1
            Dim OperationIndex As Integer = 0

            While OperationIndex <= LastOperationIndex

                thisOperation = .Operations(OperationIndex)

                If (thisOperation.StartDate <= thisPeriod And thisPeriod <= thisOperation.EndDate) Then result.Add(thisOperation)
                OperationIndex += 1
            End While

        End With

        Return result

    End Function

    ''' <summary>
    ''' The checks run in order and stop at the first rejection: a resource restriction, a Loads
    ''' view, the ViewStart and ChartHeight limits, then overlap with any other operation on the
    ''' target resource.
    ''' </summary>
    Private Function IsDropAllowed(ByVal ANewStartPeriod As Double,
                                   ByVal ANewEndPeriod As Double,
                                   ByVal ThisOperation As Operation,
                                   ByVal ThisRes As Resource,
                                   ByVal DragType As DragTypes) As Boolean

        If DragType = DragTypes.RestrictedToResource Then
            If ThisOperation.Resource <> ThisRes.Key Then
                IsDropAllowed = False
                Exit Function
            End If
        End If

        ' Resources shown as Loads never accept drops.
        If ThisRes.ViewType = Resource.ViewTypes.Loads Then
            IsDropAllowed = False
            Exit Function
        End If

        'Limits
        If Not Double.IsNaN(ViewStart) Then
            If ANewStartPeriod < ViewStart Then Return False
        End If

        If Not Double.IsNaN(ChartHeight) Then
            If ChartHeight < ANewEndPeriod Then Return False
        End If

        Dim MovingOperation As Operation = ThisOperation
        Dim EndResIndex As Integer = ThisRes._operationCount - 1
        Dim OpIndex As Integer = 0
        Dim CurrentOperation As Operation

        While OpIndex <= EndResIndex
            CurrentOperation = ThisRes.Operations(OpIndex)

            ' The moving operation is skipped, so it can be dropped over its own current slot.
            If CurrentOperation.Key <> MovingOperation.Key Then

                ' The three tests reject a new start inside [start, end), a new end inside (start,
                ' end], or a span that covers the operation. For example, against an existing
                ' 10–20, a drop of 20–25 passes all three, so touching edges are allowed.
                If CurrentOperation.StartDate <= ANewStartPeriod And ANewStartPeriod < CurrentOperation.EndDate Then
                    IsDropAllowed = False
                    Exit Function
                End If

                If CurrentOperation.StartDate < ANewEndPeriod And ANewEndPeriod <= CurrentOperation.EndDate Then
                    IsDropAllowed = False
                    Exit Function
                End If

                If ANewStartPeriod <= CurrentOperation.StartDate And CurrentOperation.EndDate <= ANewEndPeriod Then
                    IsDropAllowed = False
                    Exit Function
                End If

            End If

            OpIndex += 1
        End While

        MovingOperation = Nothing
        IsDropAllowed = True
    End Function

#End Region

#Region "Utilities"
    ''' <summary>
    ''' Resets the view to every resource in collection order, clears PreviousEnd and the cached
    ''' period width, and raises OnZoom for the resulting period and resource range.
    ''' </summary>
    Public Sub ResetZoom(Optional refreshChart As Boolean = False)

        Dim startPeriod As Double
        Dim res As Resource
        Dim i, LastResourceIndex As Integer

        _firstResource = 0
        PreviousEnd = Double.NaN
        _cachedPeriodWidth = Double.NaN

        ' The list is rebuilt from the full 1-based _resources collection, so any earlier row
        ' filtering is discarded.
        VisibleResources.Clear()

        LastResourceIndex = _resources.Count

        i = 1
        While i <= LastResourceIndex

            res = _resources.Item(i)
            VisibleResources.Add(res, res.Key, Nothing, Nothing)
            i += 1

        End While

        If VisibleResources.Count > 0 Then _firstResource = 1

        startPeriod = CDbl(IIf(Double.IsNaN(ViewStart), MinDate, ViewStart))

        ' OnZoom is skipped when both ViewStart and MinDate are NaN, because no start period
        ' exists.
        If Not Double.IsNaN(startPeriod) Then
            RaiseEvent OnZoom(startPeriod, startPeriod + GetCurrentPeriod(), RealFirstResource, RealFirstResource + RealResourceSpan - 1)
        End If

        If refreshChart Then Me.Refresh()

    End Sub

#End Region

    Public Function Operations(ByVal index As Integer) As Operation
        Return _operations(index)
    End Function
    Public Function Operations(ByVal key As String) As Operation
        Return _operations(key)
    End Function

    Public Function Jobs(ByVal index As Integer) As Job
        Return _jobs(index)
    End Function
    Public Function Jobs(ByVal key As String) As Job
        Return _jobs(key)
    End Function

    ''' <summary>
    ''' Returns the control's own Collection object, so changes made through it affect the control's
    ''' jobs.
    ''' </summary>
    Public ReadOnly Property JobsArray() As Collection
        Get
            Return Me._jobs
        End Get
    End Property

    ''' <summary>
    ''' The scrollbar's new value is used directly as StartDate, and then the whole canvas is
    ''' re-rendered.
    ''' </summary>
    Private Sub HandleHorizontalScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Me.StartDate = e.NewValue
        RenderEntireCanvas()
    End Sub

End Class
End Namespace
