' Handles clipboard paste, cut, delete and save-as for the form's layout of stations and buffers.
' Paste either inserts clipboard text into whichever property text box has focus, or parses the
' clipboard into new stations and buffers that get fresh IDs, are shifted and selected, and form
' one undo step. Delete removes the selected stations with every buffer attached to them, or only
' the selected buffers. It records the undo entry before changing anything and clears the redo
' stack. All methods share the form's state, selection lists, Stations, Buffers, IdCounter and the
' undo and redo stacks.
Namespace PMT
Partial Public Class frmMain
    Inherits Form


    Private Sub HandlePaste(sender As Object, e As EventArgs)
        Dim tbox As TextBox
        ' Select Case True takes the first focused text box; when none has focus, the paste goes
        ' to the layout instead.
        Select Case True
            Case tboxBufferSpaces.Focused : tbox = tboxBufferSpaces
            Case tboxName.Focused : tbox = tboxName
            Case tboxServiceRate.Focused : tbox = tboxServiceRate
            Case tboxVariation.Focused : tbox = tboxVariation
            Case tboxMttf.Focused : tbox = tboxMttf
            Case tboxMttr.Focused : tbox = tboxMttr
            Case tboxRepairTimeVariation.Focused : tbox = tboxRepairTimeVariation
            Case tboxDefectQuota.Focused : tbox = tboxDefectQuota
            Case Else : tbox = Nothing
        End Select
        If tbox IsNot Nothing Then
            ' The caret position is kept so the caret can be placed just after the inserted text.
            Dim selectionstart As Integer = tbox.SelectionStart
            ' Replaces the selected text with the clipboard text, e.g. "1234" with start 1, length
            ' 2 and clipboard "9" becomes "1" & "9" & "4" = "194", and the caret then goes to 1 +
            ' 1 = 2.
            tbox.Text = tbox.Text.Substring(0, tbox.SelectionStart) & My.Computer.Clipboard.GetText() & tbox.Text.Substring(tbox.SelectionStart + tbox.SelectionLength)
            tbox.SelectionStart = selectionstart + My.Computer.Clipboard.GetText().Length
            tbox.SelectionLength = 0
        Else
            ' A layout paste is accepted only when idle or while stations or buffers are selected.
            If state = States.Initial Or state = States.SelectedStations Or state = States.SelectedBuffers Then
                If My.Computer.Clipboard.ContainsData(DataFormats.UnicodeText) Then
                    Dim PastedStations As List(Of Station) = New List(Of Station)
                    Dim PastedBuffers As List(Of Buffer) = New List(Of Buffer)
                    ' The old selection is dropped so that only the pasted stations end up
                    ' selected.
                    _selectedStations.Clear()
                    _selectedBuffers.Clear()
                    Dim CopiedText As String = CStr(My.Computer.Clipboard.GetData(DataFormats.UnicodeText))
                    Dim CopiedStations As List(Of Station) = ParseStations(CopiedText)
                    ' Maps each copied station's ID to its new copy so buffer records can be
                    ' rewired to the copies; a buffer naming an ID not among the pasted stations,
                    ' or two stations sharing an ID, makes the dictionary throw.
                    Dim StationIndeces As Dictionary(Of Integer, Station) = New Dictionary(Of Integer, Station)
                    For Each _currentStation In CopiedStations
                        ' IdCounter is raised before use, so every pasted item gets a new,
                        ' never-used ID.
                        IdCounter += 1
                        ' The copy is shifted 16 units on both axes so it does not cover its
                        ' source, e.g. (100, 40) becomes (116, 56).
                        Stations.Add(New Station(_currentStation.ServiceRate,
                                                 _currentStation.CoefficientOfVariation,
                                                 _currentStation.MeanTimeToFailure,
                                                 _currentStation.MeanTimeToRepair,
                                                 _currentStation.CoefficientOfVariationOfRepairTime,
                                                 _currentStation.DefectQuota,
                                                 _currentStation.IsControlStation,
                                                 _currentStation.Name,
                                                 IdCounter,
                                                 New Point(_currentStation.Position.X + 16, _currentStation.Position.Y + 16)
                                                 )
                                     )
                        ' The station just added is always the last entry of Stations.
                        _selectedStations.Add(Stations(Stations.Count - 1))
                        PastedStations.Add(Stations(Stations.Count - 1))
                        StationIndeces.Add(_currentStation.ID, Stations(Stations.Count - 1))
                    Next
                    For Each BufferInfo As Dictionary(Of BufferInfos, Integer) In ParseBufferInfos(CopiedText)
                        IdCounter += 1
                        ' addSuccessor on the new predecessor creates the buffer to the new
                        ' successor with the fresh ID, and the returned buffer is appended to
                        ' Buffers.
                        Buffers.Add(StationIndeces(BufferInfo(BufferInfos.PredecessorStationID)).addSuccessor(StationIndeces(BufferInfo(BufferInfos.SuccessorStationID)), IdCounter))
                        Buffers(Buffers.Count - 1).BufferSpaces = BufferInfo(BufferInfos.BufferSpaces)
                        Buffers(Buffers.Count - 1).VerticalOffset = BufferInfo(BufferInfos.VerticalOffset)
                        PastedBuffers.Add(Buffers(Buffers.Count - 1))
                    Next
                    ' Only the stations are selected afterwards; the pasted buffers are not put
                    ' into _selectedBuffers.
                    state = States.SelectedStations
                    Dim PasteAct As New Stack(Of UserAction)
                    ' The whole paste is one UserAction, so a single undo removes every pasted
                    ' station and buffer; the redo history is then discarded.
                    PasteAct.Push(New UserAction(UserActionTypes.PasteStationsAndBuffers, PastedStations, PastedBuffers, 0, 0, Nothing, Nothing))
                    _undoStack.Push(PasteAct)
                    _redoStack.Clear()
                    Graphic.Refresh()
                End If
            End If
        End If
    End Sub

    Private Sub OnCutClick(sender As Object, e As EventArgs)
        ' Copy must run before delete, because DeleteSelection clears the selection it copies
        ' from.
        If state = States.SelectedStations Then
            OnCopyClick(sender, e)
            DeleteSelection(sender, e)
        End If
    End Sub

    Private Sub DeleteSelection(sender As Object, e As EventArgs)
        If state = States.SelectedStations Then
            ' Confirmation is asked only when more than one station is selected, with No as the
            ' default button.
            If _selectedStations.Count > 1 Then
                If MessageBox.Show("" & _selectedStations.Count.ToString() & "", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, CType(0, MessageBoxOptions), False) = DialogResult.No Then
                    Exit Sub
                End If
            End If
            Dim DeletedStations As List(Of Station) = New List(Of Station)
            Dim DeletedBuffers As List(Of Buffer) = New List(Of Buffer)
            ' Gathers every buffer touching a selected station. The Contains checks keep a buffer
            ' between two selected stations from being listed twice, since it appears in both
            ' stations' lists.
            For Each _currentStation In _selectedStations
                For Each _currentBuffer In _currentStation.PredecessorBuffers
                    If Not DeletedBuffers.Contains(_currentBuffer) Then
                        DeletedBuffers.Add(_currentBuffer)
                    End If
                Next
                For Each _currentBuffer In _currentStation.SuccessorBuffers
                    If Not DeletedBuffers.Contains(_currentBuffer) Then
                        DeletedBuffers.Add(_currentBuffer)
                    End If
                Next
                DeletedStations.Add(_currentStation)
            Next
            ' The undo entry is recorded before any buffer is disconnected, while the lists still
            ' describe the intact layout.
            Dim DelAct As New Stack(Of UserAction)
            DelAct.Push(New UserAction(UserActionTypes.DeleteStations, DeletedStations, DeletedBuffers, 0, 0, Nothing, Nothing))
            _undoStack.Push(DelAct)
            _redoStack.Clear()
            'Delete selected Stations
            For Each _currentStation In _selectedStations
                For Each _currentBuffer In _currentStation.PredecessorBuffers
                    _currentBuffer.RemoveConnection()
                    Buffers.Remove(_currentBuffer)
                Next
                For Each _currentBuffer In _currentStation.SuccessorBuffers
                    _currentBuffer.RemoveConnection()
                    Buffers.Remove(_currentBuffer)
                Next
                Stations.Remove(_currentStation)
            Next
            _selectedStations.Clear()
            ' After deletion nothing is selected, so the editor goes back to the initial state.
            state = States.Initial
            Graphic.Refresh()
        ElseIf state = States.SelectedBuffers Then
            If _selectedBuffers.Count > 1 Then
                If MessageBox.Show("" & _selectedBuffers.Count.ToString() & "", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, CType(0, MessageBoxOptions), False) = DialogResult.No Then
                    Exit Sub
                End If
            End If
            Dim DeletedStations As List(Of Station) = New List(Of Station)
            Dim DeletedBuffers As List(Of Buffer) = New List(Of Buffer)
            ' The undo entry gets its own list of the buffers because _selectedBuffers is cleared
            ' below.
            For Each _currentBuffer In _selectedBuffers
                DeletedBuffers.Add(_currentBuffer)
            Next
            Dim DelAct As New Stack(Of UserAction)
            DelAct.Push(New UserAction(UserActionTypes.DeleteBuffers, DeletedStations, DeletedBuffers, 0, 0, Nothing, Nothing))
            _undoStack.Push(DelAct)
            _redoStack.Clear()
            'Delete selected Buffers
            For Each _currentBuffer In _selectedBuffers
                ' The successor station is read before RemoveConnection so it is still known for
                ' PlanBufferMove in connect mode.
                _currentStation = _currentBuffer.SuccessorStation
                _currentBuffer.RemoveConnection()
                Buffers.Remove(_currentBuffer)
                If ConnectModeActive Then
                    PlanBufferMove(_currentStation)
                End If
            Next
            _selectedBuffers.Clear()
            state = States.Initial
            Graphic.Refresh()
        End If
        ' Runs after either branch, and also when nothing was selected, but not when the user
        ' answers No.
        RefreshControls()
    End Sub

    Private Sub OnSaveAsClick(sender As Object, e As EventArgs)
        ' The layout is saved only when the dialog is confirmed.
        If dlgSave.ShowDialog() = DialogResult.OK Then
            SaveLayout(Nothing, Nothing)
        End If
    End Sub
End Class
End Namespace
