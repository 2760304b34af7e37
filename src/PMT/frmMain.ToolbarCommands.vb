' Toolbar and menu handlers on the main form edit a station network: they add stations, check the
' network before opening the calculation dialog, start the simulation, select items, scroll, show
' help and redraw. They share the `_state` mode field with the selection lists `_selectedStations`
' and `_selectedBuffers`, and they read the `Stations` and `Buffers` collections. Most handlers
' first apply any visible property panel, so pending edits reach the model before selections are
' cleared or checks run. Menu handlers forward to the toolbar handlers and pass `Nothing`, because
' the senders are not used.
Namespace PMT
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Add new station.
    ''' </summary>
    Private Sub OnNewStationClick(sender As Object, e As EventArgs)
        'At most six stations can be added
        If GetStationCount(Stations) < 6 Then
            ' Open panels are applied before the mode changes, so edits typed into them are kept
            ' when the selection below is cleared.
            If GetControlVisible(GetBufferPropertiesPanel(Me)) Then
                ApplyBufferSpacing(Nothing, Nothing)
            End If
            If GetControlVisible(GetStationPropertiesPanel(Me)) Then
                ApplyParameters(Nothing, Nothing)
            End If

            ' A selection is dropped and the state goes back to `Initial`, so the toggle below
            ' enters adding mode in the same click. For example, with stations selected, one click
            ' clears them and checks the button.
            If _state = States.SelectedStations Then
                ClearStations(_selectedStations)
                _state = States.Initial
            End If
            If _state = States.SelectedBuffers Then
                ClearBuffers(_selectedBuffers)
                _state = States.Initial
            End If

            'set states
            If _state = States.Initial Then
                _state = States.AddingNewStation
                SetToolStripButtonCheckState(GetNewStationButton(Me), CheckState.Checked)
            ElseIf _state = States.AddingNewStation Then
                ' A second click while adding turns the mode off. Any state other than `Initial`
                ' or `AddingNewStation` leaves the state and the button as they are.
                _state = States.Initial
                SetToolStripButtonCheckState(GetNewStationButton(Me), CheckState.Unchecked)
            End If

            RedrawControl(GetSystemPictureBox(Me))
            RefreshControls()
        Else
            ' This branch is reached once six or more stations exist. Nothing changes, and only
            ' the message is shown.
            ShowVbMessage(GetLocalizedValue(88652), MsgBoxStyle.Critical, GetLocalizedValue(88716))
        End If
    End Sub

    Private Sub OnNewStationMenuClick(sender As Object, e As EventArgs)
        OnNewStationClick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Check the station network before the calculation is started.
    ''' </summary>
    Private Sub ValidateNetwork(sender As Object, e As EventArgs)
        Dim queue As Queue(Of Station)
        Dim visited As List(Of Station)
        Dim hasCycle As Boolean
        Dim cycleStart As Station
        Dim cycleEnd As Station
        Dim hasInvalidVariation As Boolean

        ' Panels are applied first so the checks below see the latest buffer and station values.
        If GetControlVisible(GetBufferPropertiesPanel(Me)) Then
            ApplyBufferSpacing(Nothing, Nothing)
        End If
        If GetControlVisible(GetStationPropertiesPanel(Me)) Then
            ApplyParameters(Nothing, Nothing)
        End If

        ' Fewer than two stations stops here. This check also guarantees that `Stations(0)` exists
        ' for the search below.
        If GetStationCount(Stations) < 2 Then
            ShowMessageBox(GetLocalizedValue(88800), GetLocalizedValue(89088), MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, 0, False)
            Exit Sub
        End If

        'All stations must be connected
        queue = New Queue(Of Station)
        visited = New List(Of Station)
        ' A breadth-first search from the first station follows both predecessor and successor
        ' links, so direction is ignored and only reachability counts.
        queue.Enqueue(Stations(0))
        Do While GetStationQueueCount(queue) > 0
            _currentStation = queue.Dequeue()
            visited.Add(_currentStation)
            For Each _connectingStation In _currentStation.PredecessorStations
                ' Checking both `visited` and `queue` puts each station in the queue once.
                If Not visited.Contains(_connectingStation) And Not queue.Contains(_connectingStation) Then
                    queue.Enqueue(_connectingStation)
                End If
            Next
            For Each _connectingStation In _currentStation.SuccessorStations
                If Not visited.Contains(_connectingStation) And Not queue.Contains(_connectingStation) Then
                    queue.Enqueue(_connectingStation)
                End If
            Next
        Loop

        ' Any unreached station means the network is split. For example, with A-B and C-D
        ' unlinked, the search from A visits 2 of 4 stations.
        If GetStationCount(visited) <> GetStationCount(Stations) Then
            ShowMessageBox(GetLocalizedValue(90790), GetLocalizedValue(91062), MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, 0, False)
            Exit Sub
        End If

        'The network must not contain loops
        hasCycle = False
        cycleStart = Nothing
        cycleEnd = Nothing
        ' The loop search starts at every station with successors, and visited is reset for
        ' each start. A loop is reported when the search leads back to its start.
        For Each _currentStation In Stations
            ' Stations without successors cannot start a loop, so no search runs from them.
            If GetStationCount(_currentStation.SuccessorStations) > 0 Then
                visited = New List(Of Station)
                queue = New Queue(Of Station)
                queue.Enqueue(_currentStation)
                ' The search stops as soon as a loop is found, which leaves `cycleStart` and
                ' `cycleEnd` set.
                While GetStationQueueCount(queue) > 0 And Not hasCycle
                    _connectingStation = queue.Dequeue()
                    For Each successor As Station In _connectingStation.SuccessorStations
                        If successor Is _currentStation Then
                            hasCycle = True
                            ' cycleStart is the station the search began at, and cycleEnd is the
                            ' station that leads back to it.
                            cycleStart = _currentStation
                            cycleEnd = _connectingStation
                            Exit For
                        ElseIf Not visited.Contains(successor) Then
                            queue.Enqueue(successor)
                            visited.Add(successor)
                        End If
                    Next
                End While
            End If
            ' Only the first loop found is reported.
            If hasCycle Then
                Exit For
            End If
        Next

        If hasCycle Then
            ' The message joins five parts: a localized text, the start station name, a localized
            ' text, the end station name and a localized text.
            ShowMessageBox(ConcatStrings(New String() {DirectCast(GetLocalizedValue(89952), String), DirectCast(GetStationName(cycleStart), String), DirectCast(GetLocalizedValue(90058), String), DirectCast(GetStationName(cycleEnd), String), DirectCast(GetLocalizedValue(90072), String)}), GetLocalizedValue(90756), MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, 0, False)
            Exit Sub
        End If

        'Every station needs a positive coefficient of variation
        hasInvalidVariation = False
        For Each _currentStation In Stations
            ' A value of zero or below fails the check. The loop keeps going, but only the flag is
            ' used.
            If CompareDecimals(GetModifiedCoefficientOfVariation(_currentStation), Decimal.Zero) <= 0 Then
                hasInvalidVariation = True
            End If
        Next

        If hasInvalidVariation Then
            ShowMessageBox(GetLocalizedValue(89130), GetLocalizedValue(89882), MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, 0, False)
            Exit Sub
        End If

        ' This line is reached only after the connectivity, loop and variation checks all pass.
        ShowFormDialog(GetCalculationForm(GetSharedInstance()))
    End Sub

    Private Sub OnValidateNetworkRequested(sender As Object, e As EventArgs)
        ValidateNetwork(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Apply open property panels and start the simulation.
    ''' </summary>
    Private Sub OnSimulationClick(sender As Object, e As EventArgs)
        If GetControlVisible(GetBufferPropertiesPanel(Me)) Then
            ApplyBufferSpacing(Nothing, Nothing)
        End If
        If GetControlVisible(GetStationPropertiesPanel(Me)) Then
            ApplyParameters(Nothing, Nothing)
        End If
        ' After applying, the station panel is hidden. The buffer panel stays as it was.
        If GetControlVisible(GetStationPropertiesPanel(Me)) Then
            SetControlVisible(GetStationPropertiesPanel(Me), False)
        End If

        ' At least one station is needed. Otherwise a message replaces the simulation dialog.
        If GetStationCount(Stations) > 0 Then
            ShowFormDialog(GetSimulationForm(GetSharedInstance()))
        Else
            ShowMessageBox(GetLocalizedValue(91104), GetLocalizedValue(28842), MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, 0, False)
        End If
    End Sub

    Private Sub OnSimulationMenuClick(sender As Object, e As EventArgs)
        OnSimulationClick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Select all station items
    ''' </summary>
    Private Sub SelectAllStations(sender As Object, e As EventArgs)
        ' Select-all works only from `Initial` or a selection state. In other states, such as
        ' adding a station, nothing happens.
        If _state = States.Initial Or _state = States.SelectedBuffers Or _state = States.SelectedStations Then
            ' Both lists are cleared, so stations and buffers are never selected at the same time.
            ClearBuffers(_selectedBuffers)
            ClearStations(_selectedStations)
            'Add all items in the Stations list to the selection
            _selectedStations.AddRange(Stations)

            'set state
            _state = States.SelectedStations
            RedrawControl(GetSystemPictureBox(Me))
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Select all buffer items
    ''' </summary>
    Private Sub SelectAllBuffers(sender As Object, e As EventArgs)
        ' Same state rule as station select-all. Clearing both lists keeps the buffer selection
        ' exclusive.
        If _state = States.Initial Or _state = States.SelectedBuffers Or _state = States.SelectedStations Then
            ClearBuffers(_selectedBuffers)
            ClearStations(_selectedStations)
            'Add all items in the Buffers list to the selection
            _selectedBuffers.AddRange(Buffers)

            'set state
            _state = States.SelectedBuffers
            RedrawControl(GetSystemPictureBox(Me))
            RefreshControls()
        End If
    End Sub

    Private Sub UpdateAutoScrollOffset(sender As Object, e As EventArgs)
        ' Each scroll bar value is negated into the offset. For example, horizontal position 120
        ' gives X = -120. The picture box is then redrawn.
        AutoScrollOffset.X = -GetScrollBarValue(GetHorizontalScrollBar(Me))
        AutoScrollOffset.Y = -GetScrollBarValue(GetVerticalScrollBar(Me))
        RedrawControl(GetSystemPictureBox(Me))
    End Sub

    Public Sub HilfeAufrufen()
        Dim LinkToHelp As String
        ' The help path is `HelpFilePath` joined with entry 12280 of `ColorNames`.
        LinkToHelp = DirectCast(ConcatStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(12280)), String)
        ShowHelpTopic(Me, LinkToHelp)
    End Sub

    ''' <summary>
    ''' Call online help.
    ''' </summary>
    Private Sub OnHelpRequested(sender As Object, hlpevent As HelpEventArgs)
        Dim helpFile As String

        ' When `IsReady` is true, the same topic as in `HilfeAufrufen` is shown. Otherwise help
        ' navigates by topic id, using `ContentTopic` and a localized parameter.
        If Global.Helpers.FlexGridHelpers.IsReady Then
            ' Show table of contents of help file.
            helpFile = DirectCast(ConcatStrings(Global.Helpers.FlexGridHelpers.HelpFilePath, Global.Helpers.FlexGridHelpers.ColorNames(12280)), String)
            ShowHelpTopic(Me, helpFile)
        Else
            ShowHelpNavigated(Me, Global.Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetLocalizedValue(91202))
        End If
    End Sub

    Private Sub OnRedrawRequested(sender As Object, e As EventArgs)
        RedrawControl(GetSystemPictureBox(Me))
    End Sub

    Private Sub OnRefreshTimerTick(sender As Object, e As EventArgs)
        ' `_dragIndex` holds the state, as an integer, from the last redraw. A redraw happens when
        ' the state changed since then, or on every tick while in a mode other than `Initial` or
        ' the two selection states. For example, going from `Initial` to `SelectedStations`
        ' redraws once, and the next tick in the same state skips it.
        If CInt(_state) <> _dragIndex Or (_state <> States.Initial And _state <> States.SelectedStations And _state <> States.SelectedBuffers) Then
            RedrawControl(GetSystemPictureBox(Me))
            _dragIndex = CInt(_state)
        End If
        ' The timer is switched off after each tick, so each enabling gives at most one redraw
        ' check.
        SetTimerEnabled(GetRefreshTimer(Me), False)
    End Sub

End Class
End Namespace
