' Finishes whichever canvas gesture _state records when the mouse button is released: connecting
' two stations, rubber-band selection, click selection, or dragging stations or buffer offsets.
' Each branch leaves _state in a settled selection state or in Initial. Each finished edit pushes
' a Stack(Of UserAction) holding one action onto _undoStack and then empties _redoStack. A move
' that places any item outside the scroll bar range is still recorded, then rolled back through
' OnUndoClick and reported in a message box. The canvas is redrawn and the controls are refreshed
' after every release, and form load sets the mouse location and coordinate label before the first
' draw.
Namespace PMT
Partial Public Class frmMain
    Inherits Form


#Region "Action"

    Private Sub HandleCanvasMouseUp(a As Object, b As MouseEventArgs)

        Dim endPoint As Point
        Dim startPoint As Point
        Dim outOfView As Boolean
        Dim bufferOutOfView As Boolean
        Dim oldOffset As Integer
        Dim newOffset As Integer

        Select Case _state
            Case States.ConnectingStations
                ' Releasing over empty canvas cancels the connection without creating a buffer or
                ' an undo entry.
                If (FindStationAt(MouseLocation) Is Nothing) Then
                    _state = States.Initial
                Else

                    ' IdCounter is advanced before addSuccessor runs, so an id is used up even
                    ' when no buffer gets created.
                    IdCounter += 1
                    Dim newId As Integer = IdCounter

                    Dim newBuffer As Buffer = _hoveredStation.addSuccessor(FindStationAt(MouseLocation), newId)

                    ' A Nothing result means no buffer was made, so the state goes back to Initial
                    ' and nothing is recorded.
                    If (newBuffer Is Nothing) Then
                        _state = States.Initial
                    Else
                        Buffers.Add(newBuffer)
                        _selectedBuffers.Add(newBuffer)
                        _state = States.SelectedBuffers
                        RefreshControls()

                        ' The ConnectStations entry stores the source and target stations in that
                        ' order, plus the new buffer, with zero deltas.
                        Dim action As New Stack(Of UserAction)()
                        Dim connectedStations As New List(Of Station)()
                        Dim newActions As New List(Of Buffer)()

                        connectedStations.Add(_hoveredStation)
                        connectedStations.Add(FindStationAt(MouseLocation))
                        newActions.Add(newBuffer)
                        action.Push(New UserAction(UserActionTypes.ConnectStations, connectedStations, newActions, 0, 0, Nothing, Nothing))
                        _undoStack.Push(action)
                        ClearUndoHistory(_redoStack)

                        ' Only in connect mode does the new buffer's successor station go on to
                        ' PlanBufferMove.
                        If ConnectModeActive Then
                            PlanBufferMove(GetSuccessorStation(newBuffer))
                        End If
                    End If
                End If
            Case States.DragSelecting

                Dim minX As Integer
                Dim minY As Integer
                Dim maxX As Integer
                Dim maxY As Integer

                ' The two corners are normalised so min is never above max, whatever the drag
                ' direction; dragging from (50,80) to (10,120) gives minX 10, maxX 50, minY 80,
                ' maxY 120.
                If (MouseLocation.X < DragStart.X) Then
                    minX = MouseLocation.X
                Else
                    minX = DragStart.X
                End If
                If (MouseLocation.Y < DragStart.Y) Then
                    minY = MouseLocation.Y
                Else
                    minY = DragStart.Y
                End If
                If (MouseLocation.X < DragStart.X) Then
                    maxX = DragStart.X
                Else
                    maxX = MouseLocation.X
                End If
                If (MouseLocation.Y < DragStart.Y) Then
                    maxY = DragStart.Y
                Else
                    maxY = MouseLocation.Y
                End If

                ' Not binds tighter than And, so this is nonzero only when Control is up: a plain
                ' drag replaces the selection, while a Control-drag adds to it.
                If (Not GetModifierKeys() And Keys.Control) <> 0 Then
                    ClearStations(_selectedStations)
                    ClearBuffers(_selectedBuffers)
                End If

                ' Stations are gathered only while no buffers are selected, and buffers only while
                ' no stations are, so the selection never mixes kinds; with an empty selection, a
                ' rectangle covering both kinds selects only the stations.
                If GetBufferCount(_selectedBuffers) = 0 Then
                    For Each _currentStation In StationsInRect(minX, minY, maxX, maxY)
                        If Not _selectedStations.Contains(_currentStation) Then
                            _selectedStations.Add(_currentStation)
                        End If
                    Next
                End If

                If GetStationCount(_selectedStations) = 0 Then
                    For Each _currentBuffer In GetBuffersInArea(minX, minY, maxX, maxY)
                        If Not _selectedBuffers.Contains(_currentBuffer) Then
                            _selectedBuffers.Add(_currentBuffer)
                        End If
                    Next
                End If

                ' Stations win over buffers when the resulting state is chosen; an empty selection
                ' falls back to Initial.
                If GetStationCount(_selectedStations) > 0 Then
                    _state = States.SelectedStations
                ElseIf GetBufferCount(_selectedBuffers) > 0 Then
                    _state = States.SelectedBuffers
                Else
                    _state = States.Initial
                End If

            ' Click selection was already applied on mouse down, so release only settles the
            ' state.
            Case States.ClickSelectingStation
                _state = States.SelectedStations
            Case States.ClickSelectingBuffer
                _state = States.SelectedBuffers
            Case States.MovingStations

                outOfView = False

                ' Each station is shifted by the mouse travel since MoveAnchor, snapped when
                ' LabelsVisible, and written back before its bounds are tested.
                For Each _currentStation In _selectedStations
                    startPoint = GetStationPosition(_currentStation)
                    endPoint = GetStationPosition(_currentStation)
                    endPoint.Offset(MouseLocation.X - MoveAnchor.X, MouseLocation.Y - MoveAnchor.Y)

                    If LabelsVisible Then
                        endPoint = SnapToGrid(endPoint)
                    End If

                    SetStationPosition(_currentStation, endPoint)

                    ' Any side of the station beyond the scroll bar range, after the fixed
                    ' margins, marks the whole move out of view, and that station's buffers are
                    ' then not checked.
                    If GetStationPosition(_currentStation).X < GetScrollBarMinimum(GetHorizontalScrollBar(Me)) + 64 + 32 Or GetStationPosition(_currentStation).X + 80 > GetScrollBarMaximum(GetHorizontalScrollBar(Me)) Or GetStationPosition(_currentStation).Y < GetScrollBarMinimum(GetVerticalScrollBar(Me)) Or GetStationPosition(_currentStation).Y + 48 > GetScrollBarMaximum(GetVerticalScrollBar(Me)) Then
                        outOfView = True
                    Else

                        ' For a station in range, each predecessor buffer is tested at its
                        ' successor's Y plus its vertical offset, spanning 16 units.
                        For Each _currentBuffer In _currentStation.PredecessorBuffers

                            If (GetStationPosition(GetSuccessorStation(_currentBuffer)).Y + GetBufferVerticalOffset(_currentBuffer) < GetScrollBarMinimum(GetVerticalScrollBar(Me))) Or (GetStationPosition(GetSuccessorStation(_currentBuffer)).Y + GetBufferVerticalOffset(_currentBuffer) + 16 > GetScrollBarMaximum(GetVerticalScrollBar(Me))) Then
                                outOfView = True
                            End If

                        Next

                    End If
                Next

                _state = States.SelectedStations

                ' startPoint and endPoint still hold the last station processed, so that station's
                ' post-snap delta is what gets recorded; with no selected stations both stay at
                ' (0,0) and nothing is recorded.
                If (endPoint.X - startPoint.X <> 0) Or (endPoint.Y - startPoint.Y <> 0) Then

                    Dim action As New Stack(Of UserAction)()
                    Dim movedStations As New List(Of Station)()
                    Dim movedBuffers As New List(Of Buffer)()

                    For Each _currentStation In _selectedStations
                        movedStations.Add(_currentStation)
                    Next

                    ' The move is pushed before the out-of-view check, so OnUndoClick runs
                    ' with it on top of the undo stack.
                    action.Push(New UserAction(UserActionTypes.MoveStations, movedStations, movedBuffers, endPoint.X - startPoint.X, endPoint.Y - startPoint.Y, Nothing, Nothing))
                    _undoStack.Push(action)

                    ' An out-of-view move is undone straight away, so the stations return to where
                    ' they were before the drag.
                    If outOfView Then
                        OnUndoClick(Nothing, Nothing)
                        ShowMessageBox(GetLocalizedValue(88084), GetLocalizedValue(88366), MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
                    End If

                    ' This also runs after the rollback, so whatever OnUndoClick left on
                    ' _redoStack is discarded.
                    ClearUndoHistory(_redoStack)
                End If

            Case States.MovingBuffers

                bufferOutOfView = False

                ' Buffers move only vertically: each offset is shifted by the mouse's Y travel
                ' since MoveAnchor.
                For Each _currentBuffer In _selectedBuffers
                    oldOffset = GetBufferVerticalOffset(_currentBuffer)
                    newOffset = GetBufferVerticalOffset(_currentBuffer) - MoveAnchor.Y + MouseLocation.Y

                    If LabelsVisible Then
                        ' Mod binds tighter than +, so the successor's Y Mod 16 is added before
                        ' snapping and taken off afterwards; for Y=100 the residue is 4, so an
                        ' offset of 30 is snapped as 34 and then has 4 subtracted.
                        newOffset = SnapToGrid(New Point(0, newOffset + GetStationPosition(GetSuccessorStation(_currentBuffer)).Y Mod 16)).Y - GetStationPosition(GetSuccessorStation(_currentBuffer)).Y Mod 16
                    End If

                    SetBufferVerticalOffset(_currentBuffer, newOffset)

                    ' This uses the same vertical range test as the buffers checked during a
                    ' station move.
                    If (GetStationPosition(GetSuccessorStation(_currentBuffer)).Y + GetBufferVerticalOffset(_currentBuffer) < GetScrollBarMinimum(GetVerticalScrollBar(Me))) Or (GetStationPosition(GetSuccessorStation(_currentBuffer)).Y + GetBufferVerticalOffset(_currentBuffer) + 16 > GetScrollBarMaximum(GetVerticalScrollBar(Me))) Then
                        bufferOutOfView = True
                    End If
                Next

                _state = States.SelectedBuffers

                ' newOffset and oldOffset come from the last buffer in the loop; with no selected
                ' buffers both stay 0 and nothing is recorded.
                If (newOffset - oldOffset <> 0) Then

                    Dim action5 As New List(Of Station)(), actions5 As New List(Of Buffer)(), item2 As New Stack(Of UserAction)()

                    For Each _currentBuffer In _selectedBuffers

                        actions5.Add(_currentBuffer)

                    Next

                    ' The MoveBuffers entry carries an empty station list, a horizontal delta of 0
                    ' and the vertical offset change.
                    item2.Push(New UserAction(UserActionTypes.MoveBuffers, action5, actions5, 0, (newOffset - oldOffset), Nothing, Nothing))
                    _undoStack.Push(item2)

                    If bufferOutOfView Then
                        OnUndoClick(Nothing, Nothing)
                        ShowMessageBox(GetLocalizedValue(88406), GetLocalizedValue(88366), MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
                    End If

                    ClearUndoHistory(_redoStack)
                End If

        End Select

        ' Redraw and refresh run for every state, including states that no Case matches.
        RedrawControl(GetSystemPictureBox(Me))
        RefreshControls()

    End Sub

    Private Sub HandleFormLoad(a As Object, b As EventArgs)
        ' Both coordinates are set before the first redraw, so that draw uses this location rather
        ' than the default (0,0).
        MouseLocation.X = -200000
        MouseLocation.Y = -200000
        SetToolStripItemText(GetMouseWorldCoordLabel(Me), GetLocalizedValue(84350))
        RedrawControl(GetSystemPictureBox(Me))
    End Sub

#End Region

End Class
End Namespace
