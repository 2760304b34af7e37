' Handles a mouse press on the drawing canvas and moves the editor's state machine to its next
' state. It first commits any open station or buffer property panel, then branches on
' currentState. Depending on the state, the press may select a station or buffer, start a drag,
' begin a connection, place a new station, or change the selection. Hit tests are checked in a
' fixed order, and each branch sets the next state that later mouse handlers act on. It ends by
' redrawing the canvas and refreshing the controls.
Namespace PMT
Partial Public Class frmMain
    Inherits Form




    Private Sub HandleCanvasMouseDown(sender As Object, e As MouseEventArgs)
        ' Edits in a visible properties panel are applied before the click changes the selection,
        ' so they reach the item they were typed for; the handlers are called directly with
        ' Nothing arguments.
        If GetControlVisible(GetBufferPropertiesPanel(Me)) Then
            ApplyBufferSpacing(Nothing, Nothing)
        End If
        If GetControlVisible(GetStationPropertiesPanel(Me)) Then
            ApplyParameters(Nothing, Nothing)
        End If
        ' When X equals -200000 the handler returns before any state change, redraw or refresh.
        If MouseLocation.X = -200000 Then
            Exit Sub
        End If

        ' With nothing selected, the checks run in priority order: a station under the point, then
        ' a station near it (start a connection), then a buffer, and finally empty space, which
        ' clears the station selection and starts a drag rectangle from DragStart.
        If currentState = States.Initial Then
            If FindStationAt(MouseLocation) IsNot Nothing Then
                _selectedStations.Add(FindStationAt(MouseLocation))
                currentState = States.ClickSelectingStation
            ElseIf FindStationNear(MouseLocation) IsNot Nothing Then
                currentState = States.ConnectingStations
                _hoveredStation = FindStationNear(MouseLocation)
            ElseIf FindBufferAt(MouseLocation) IsNot Nothing Then
                _selectedBuffers.Add(FindBufferAt(MouseLocation))
                currentState = States.ClickSelectingBuffer
            Else
                _selectedStations.Clear()
                currentState = States.DragSelecting
                DragStart = MouseLocation
            End If

        ElseIf currentState = States.AddingNewStation Then
            ' The counter is incremented before it is read, so each new station gets an id one
            ' above the last one issued.
            IdCounter += 1
            Dim newId As Object = IdCounter
            Dim newStation As Station
            ' The position comes from _selectedStation, not from MouseLocation.
            newStation = New Station(1D, 0.33D, 0D, 0D, 1D, 0D, False, "Air flow", CInt(newId), GetStationPosition(_selectedStation))
            Stations.Add(newStation)
            _selectedStations.Add(newStation)
            currentState = States.SelectedStations
            SetToolStripButtonCheckState(GetNewStationButton(Me), CheckState.Unchecked)
            ' The undo entry is a stack holding one AddStation action, pushed as a single undo
            ' step. Pushing any new step clears the redo stack, because older redo steps no longer
            ' follow from this state.
            Dim actions As Stack(Of UserAction)
            Dim tmp As List(Of Station)
            Dim tmp1 As List(Of Buffer)
            actions = New Stack(Of UserAction)
            tmp = New List(Of Station)
            tmp1 = New List(Of Buffer)
            tmp.Add(newStation)
            actions.Push(New UserAction(UserActionTypes.AddStation, tmp, tmp1, 0, 0, Nothing, Nothing))
            _undoStack.Push(actions)
            _redoStack.Clear()

        ElseIf currentState = States.SelectedStations Then
            ' Pressing on an already selected station without Ctrl starts a move anchored at the
            ' press point. With Ctrl the station is deselected instead; for example, Ctrl-clicking
            ' the only selected station leaves zero stations selected and returns to Initial.
            If _selectedStations.Contains(FindStationAt(MouseLocation)) Then
                If (ModifierKeys And Keys.Control) = 0 Then
                    MoveAnchor = MouseLocation
                    currentState = States.MovingStations
                Else
                    _selectedStations.Remove(FindStationAt(MouseLocation))
                    If _selectedStations.Count = 0 Then
                        currentState = States.Initial
                    End If
                End If
            ElseIf FindStationAt(MouseLocation) IsNot Nothing Then
                If (ModifierKeys And Keys.Control) <> Keys.Control Then
                    _selectedStations.Clear()
                End If
                _selectedStations.Add(FindStationAt(MouseLocation))
                currentState = States.ClickSelectingStation
            ElseIf FindBufferAt(MouseLocation) IsNot Nothing Then
                _selectedStations.Clear()
                _selectedBuffers.Add(FindBufferAt(MouseLocation))
                currentState = States.ClickSelectingBuffer
            ElseIf FindStationNear(MouseLocation) IsNot Nothing Then
                _selectedStations.Clear()
                currentState = States.ConnectingStations
                _hoveredStation = FindStationNear(MouseLocation)
            Else
                ' Holding Ctrl keeps the current selection, so the drag rectangle adds to it.
                If (ModifierKeys And Keys.Control) <> Keys.Control Then
                    _selectedStations.Clear()
                End If
                currentState = States.DragSelecting
                DragStart = MouseLocation
            End If

        ElseIf currentState = States.SelectedBuffers Then
            If _selectedBuffers.Contains(FindBufferAt(MouseLocation)) Then
                If (ModifierKeys And Keys.Control) = 0 Then
                    MoveAnchor = MouseLocation
                    currentState = States.MovingBuffers
                Else
                    _selectedBuffers.Remove(FindBufferAt(MouseLocation))
                    If _selectedBuffers.Count = 0 Then
                        currentState = States.Initial
                    End If
                End If
            ElseIf FindBufferAt(MouseLocation) IsNot Nothing Then
                If (ModifierKeys And Keys.Control) <> Keys.Control Then
                    _selectedBuffers.Clear()
                End If
                _selectedBuffers.Add(FindBufferAt(MouseLocation))
                currentState = States.ClickSelectingBuffer
            ElseIf FindStationAt(MouseLocation) IsNot Nothing Then
                _selectedBuffers.Clear()
                _selectedStations.Add(FindStationAt(MouseLocation))
                currentState = States.ClickSelectingStation
            ElseIf FindStationNear(MouseLocation) IsNot Nothing Then
                _selectedBuffers.Clear()
                currentState = States.ConnectingStations
                _hoveredStation = FindStationNear(MouseLocation)
            Else
                If (ModifierKeys And Keys.Control) <> Keys.Control Then
                    _selectedBuffers.Clear()
                End If
                currentState = States.DragSelecting
                DragStart = MouseLocation
            End If
        End If

        ' Every path that gets past the early exit repaints the canvas, including states that
        ' matched no branch.
        RedrawControl(GetSystemPictureBox(Me))
        RefreshControls()
    End Sub

End Class
End Namespace
