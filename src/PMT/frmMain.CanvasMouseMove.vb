' Tracks pointer movement over the station-and-buffer canvas. Each move is converted to world
' coordinates, and the form's Status then decides what happens: a station being added follows the
' pointer, a click-selection becomes a move, and only the screen area covered by the old and new
' positions is redrawn. While moving, connecting or drag-selecting, the view auto-scrolls near the
' canvas edges. Helper tests treat a station as an 80x48 box and a buffer as a 64x16 box ending 32
' units left of its successor station. MouseLocation carries the previous world point from one
' call to the next.
Imports C1.Win.C1TileControl
Imports Lassalle.Flow
Imports C1.Win
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports PMT

Namespace PMT
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The buffer box spans X from successor.X-96 to successor.X-32 and Y from successor.Y+offset
    ''' to that plus 16. It is kept when it overlaps the open rectangle x1..x2, y1..y2, with all
    ''' four comparisons strict.
    ''' </summary>
    Private Function GetBuffersInArea(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer) As List(Of Buffer)
        Dim result As New List(Of Buffer)

        For Each _currentBuffer In Buffers
            If _currentBuffer.SuccessorStation.Position.X - 32 > x1 And _currentBuffer.SuccessorStation.Position.Y + _currentBuffer.VerticalOffsetPosition + 16 > y1 And _currentBuffer.SuccessorStation.Position.X - 64 - 32 < x2 And _currentBuffer.SuccessorStation.Position.Y + _currentBuffer.VerticalOffsetPosition < y2 Then
                result.Add(_currentBuffer)
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Only the four corners of the 80x48 station box are tested. A rectangle lying wholly inside
    ''' the station, covering no corner, returns False.
    ''' </summary>
    Private Function StationTouchesRect(station As Station, rect As RectangleF) As Boolean
        If rect.Contains(station.Position) Or rect.Contains(station.Position.X + 80, station.Position.Y) Or rect.Contains(station.Position.X + 80, station.Position.Y + 48) Or rect.Contains(station.Position.X, station.Position.Y + 48) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Uses the same corner test on the 64x16 buffer box, which sits 32 units left of its successor
    ''' station.
    ''' </summary>
    Private Function BufferTouchesRect(buffer As Buffer, rect As RectangleF) As Boolean
        If rect.Contains(buffer.SuccessorStation.Position.X - 32 - 64, buffer.SuccessorStation.Position.Y + buffer.VerticalOffsetPosition) Or rect.Contains(buffer.SuccessorStation.Position.X - 32, buffer.SuccessorStation.Position.Y + buffer.VerticalOffsetPosition) Or rect.Contains(buffer.SuccessorStation.Position.X - 32, buffer.SuccessorStation.Position.Y + buffer.VerticalOffsetPosition + 16) Or rect.Contains(buffer.SuccessorStation.Position.X - 32 - 64, buffer.SuccessorStation.Position.Y + buffer.VerticalOffsetPosition + 16) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' And binds tighter than Or here, so the segment is rejected only when both ends lie beyond
    ''' the same edge. A diagonal segment passing outside a corner can still return True.
    ''' </summary>
    Private Function SegmentCrossesRect(rect As RectangleF, startPoint As Point, endPoint As Point) As Boolean
        If startPoint.Y < rect.Top And endPoint.Y < rect.Top Or startPoint.Y > rect.Bottom And endPoint.Y > rect.Bottom Or startPoint.X < rect.Left And endPoint.X < rect.Left Or startPoint.X > rect.Right And endPoint.X > rect.Right Then
            Return False
        End If

        Return True
    End Function

    Private Sub OnFormResize(sender As Object, e As EventArgs)
        RedrawControl(GetSystemPictureBox(Me))
    End Sub

    Private Sub HandleCanvasMouseMove(sender As Object, e As MouseEventArgs)
        ' Keeps the prior world point so the area it occupied can be redrawn and so a move can be
        ' anchored there.
        Dim previousLocation As Point = MouseLocation

        ' _dragStartPoint is reused here to hold the raw screen position. The edge auto-scroll
        ' below also reads it in that form.
        _dragStartPoint.X = e.X
        _dragStartPoint.Y = e.Y
        MouseLocation = ToWorldPoint(_dragStartPoint)

        If Status = States.AddingNewStation Then

            ' Grid snapping applies only while LabelsVisible is set.
            If LabelsVisible Then
                _selectedStation.Position = SnapToGrid(MouseLocation)
            Else
                _selectedStation.Position = MouseLocation
            End If

            Dim stationPosition As Point = _selectedStation.Position
            ' Clamping keeps the station inside the scroll range. The left margin of 96 leaves
            ' room for the buffer box drawn to its left. For example, with Minimum 0 and the
            ' pointer at X 50, the station lands at X 96.
            stationPosition.X = Math.Max(stationPosition.X, Me.HScrollBar1.Minimum + 64 + 32)
            stationPosition.X = Math.Min(stationPosition.X, Me.HScrollBar1.Maximum - 80)
            stationPosition.Y = Math.Max(stationPosition.Y, Me.VScrollBar1.Minimum)
            stationPosition.Y = Math.Min(stationPosition.Y, Me.VScrollBar1.Maximum - 48)
            _selectedStation.Position = stationPosition

        ElseIf Status = States.ClickSelectingStation Then

            ' The first movement after a click turns the selection into a drag, anchored at the
            ' point where the click happened.
            Status = States.MovingStations
            MoveAnchor = previousLocation

        ElseIf Status = States.ClickSelectingBuffer Then

            Status = States.MovingBuffers
            MoveAnchor = previousLocation

        End If

        If Status = States.AddingNewStation Then

            Dim newStationPoints As New List(Of Point)

            ' The old box is skipped when either coordinate of previousLocation is at or below
            ' -200000.
            If previousLocation.X > -200000 And previousLocation.Y > -200000 Then
                newStationPoints.Add(ToScreenPoint(New Point(previousLocation.X - 16, previousLocation.Y - 16)))
                newStationPoints.Add(ToScreenPoint(New Point(previousLocation.X + 16 + 80 + 16, previousLocation.Y - 16)))
                newStationPoints.Add(ToScreenPoint(New Point(previousLocation.X + 16 + 80 + 16, previousLocation.Y + 32 + 48)))
                newStationPoints.Add(ToScreenPoint(New Point(previousLocation.X - 16, previousLocation.Y + 32 + 48)))
            End If

            ' Snapping and clamping can move the station away from the pointer, so both the
            ' pointer box and the station box are invalidated, each padded by 16.
            newStationPoints.Add(ToScreenPoint(New Point(MouseLocation.X - 16, MouseLocation.Y - 16)))
            newStationPoints.Add(ToScreenPoint(New Point(MouseLocation.X + 16 + 80 + 16, MouseLocation.Y - 16)))
            newStationPoints.Add(ToScreenPoint(New Point(MouseLocation.X + 16 + 80 + 16, MouseLocation.Y + 16 + 48)))
            newStationPoints.Add(ToScreenPoint(New Point(MouseLocation.X - 16, MouseLocation.Y + 16 + 48)))

            newStationPoints.Add(ToScreenPoint(New Point(_selectedStation.Position.X - 16, _selectedStation.Position.Y - 16)))
            newStationPoints.Add(ToScreenPoint(New Point(_selectedStation.Position.X + 16 + 80 + 16, _selectedStation.Position.Y - 16)))
            newStationPoints.Add(ToScreenPoint(New Point(_selectedStation.Position.X + 16 + 80 + 16, _selectedStation.Position.Y + 16 + 48)))
            newStationPoints.Add(ToScreenPoint(New Point(_selectedStation.Position.X - 16, _selectedStation.Position.Y + 16 + 48)))

            RedrawRegion(GetSystemPictureBox(Me), GetBounds(newStationPoints))

        ElseIf Status = States.DragSelecting Then

            Dim selectionPoints As New List(Of Point)

            ' The invalidated bounds cover the drag origin and the current and previous pointer,
            ' padded by 16, so the old and new selection rectangles are both repainted.
            selectionPoints.Add(ToScreenPoint(New Point(DragStart.X - 16, DragStart.Y - 16)))
            selectionPoints.Add(ToScreenPoint(New Point(MouseLocation.X + 16, MouseLocation.Y + 16)))
            selectionPoints.Add(ToScreenPoint(New Point(DragStart.X + 16, DragStart.Y + 16)))
            selectionPoints.Add(ToScreenPoint(New Point(MouseLocation.X - 16, MouseLocation.Y - 16)))
            selectionPoints.Add(ToScreenPoint(New Point(previousLocation.X + 16, previousLocation.Y + 16)))
            selectionPoints.Add(ToScreenPoint(New Point(previousLocation.X - 16, previousLocation.Y - 16)))

            RedrawRegion(GetSystemPictureBox(Me), GetBounds(selectionPoints))

        ElseIf Status = States.ConnectingStations Then

            Dim connectionPoints As New List(Of Point)

            ' These points span the hovered station's right side and the old and new pointer
            ' positions, covering the previous and current rubber-band line.
            connectionPoints.Add(ToScreenPoint(New Point(_hoveredStation.Position.X + 80 + 64, _hoveredStation.Position.Y)))
            connectionPoints.Add(ToScreenPoint(New Point(_hoveredStation.Position.X + 80 - 64, _hoveredStation.Position.Y + 48)))
            connectionPoints.Add(ToScreenPoint(New Point(MouseLocation.X - 16, MouseLocation.Y - 16)))
            connectionPoints.Add(ToScreenPoint(New Point(MouseLocation.X + 16, MouseLocation.Y + 16)))
            connectionPoints.Add(ToScreenPoint(New Point(previousLocation.X - 16, previousLocation.Y - 16)))
            connectionPoints.Add(ToScreenPoint(New Point(previousLocation.X + 16, previousLocation.Y + 16)))

            RedrawRegion(GetSystemPictureBox(Me), GetBounds(connectionPoints))

        Else

            ' Other states do not invalidate a region here; the refresh timer handles repainting
            ' instead.
            SetTimerEnabled(GetRefreshTimer(Me), True)

        End If

        If Status = States.MovingStations Or Status = States.MovingBuffers Or Status = States.ConnectingStations Or Status = States.DragSelecting Then

            ' Inside 10 pixels of an edge the view scrolls by 5. The guards keep Value within
            ' Minimum..Maximum: at Minimum+4 no left scroll happens. Horizontal scrolling is
            ' skipped while buffers are being moved.
            If _dragStartPoint.X < 10 And Status <> States.MovingBuffers And Me.HScrollBar1.Value >= Me.HScrollBar1.Minimum + 5 Then
                Me.HScrollBar1.Value -= 5
            End If

            If _dragStartPoint.Y < 10 And Me.VScrollBar1.Value >= Me.VScrollBar1.Minimum + 5 Then
                Me.VScrollBar1.Value -= 5
            End If

            If _dragStartPoint.X > GetControlWidth(GetSystemPictureBox(Me)) - 10 And Status <> States.MovingBuffers And Me.HScrollBar1.Value <= Me.HScrollBar1.Maximum - 5 Then
                Me.HScrollBar1.Value += 5
            End If

            If _dragStartPoint.Y > GetControlHeight(GetSystemPictureBox(Me)) - 10 And Me.VScrollBar1.Value <= Me.VScrollBar1.Maximum - 5 Then
                Me.VScrollBar1.Value += 5
            End If

        End If

        ' Shows world X and Y in the status strip, joined by localized text 2656.
        SetToolStripItemText(GetMouseWorldCoordLabel(Me), MouseLocation.X.ToString() & GetLocalizedValue(2656) & MouseLocation.Y.ToString())
    End Sub
End Class
End Namespace
