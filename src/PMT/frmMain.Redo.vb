' Replays the most recently undone group of edits on the station-and-buffer model when Redo is
' clicked. A group is a stack of UserAction records taken from _redoStack. Each action is popped,
' applied forward according to its type, and pushed onto a fresh stack that is then stored on
' _undoStack, so the same group can be undone again. The selection is rebuilt from the affected
' stations and buffers, and the editor state staten ends up reflecting the last action replayed.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Imports System.Drawing.Drawing2D
Imports C1.Chart
Imports C1.Chart.Annotation

Namespace PMT
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    Private Sub OnRedoClick(sender As Object, e As EventArgs)
        Dim actionStack As Stack(Of UserAction)
        Dim action As UserAction
        Dim redoneActions As Stack(Of UserAction)
        Dim connectedBuffer As Buffer
        Dim successorStation As Station

        ' An empty redo history makes the click a no-op, leaving the selection and the undo
        ' history untouched.
        If GetUndoStackCount(_redoStack) = 0 Then
            Return
        End If

        actionStack = _redoStack.Pop()
        ' Actions are pushed here in the order they are replayed, so this stack pops them in
        ' reverse order, which is the order needed to take them back.
        redoneActions = New Stack(Of UserAction)
        ' The old selection is dropped so that, after the loop, only items touched by this redo
        ' are selected.
        ClearStations(_selectedStations)
        ClearBuffers(_selectedBuffers)

        Do While GetUserActionCount(actionStack) > 0
            action = actionStack.Pop()
            ' The action is recorded before its type is tested, so an action whose type matches no
            ' branch is still moved to the undo side, just without any effect.
            redoneActions.Push(action)

            If GetActionType(action) = UserActionTypes.AddStation Then
                For Each _currentStation In action.AffectedStations
                    Stations.Add(_currentStation)
                    _selectedStations.Add(_currentStation)
                Next
                ' staten is overwritten on every iteration, so in a mixed group the state left
                ' behind is the one set by the final action.
                staten = States.SelectedStations
            ElseIf GetActionType(action) = UserActionTypes.ConnectStations Then
                For Each _currentBuffer In action.AffectedBuffers
                    Buffers.Add(_currentBuffer)
                    _selectedBuffers.Add(_currentBuffer)
                    ' The predecessor and successor stored on the buffer are wired back together
                    ' through the same buffer object, which restores the connection that the undo
                    ' removed.
                    Dim predecessor As Object = GetPredecessorStation(_currentBuffer)
                    connectedBuffer = _currentBuffer
                    successorStation = CType(GetSuccessorStation(connectedBuffer), Station)
                    CType(predecessor, Station).addSuccessorWithGivenBuffer(successorStation, _currentBuffer)
                    SetSuccessorStation(connectedBuffer, successorStation)
                Next
                staten = States.SelectedBuffers
            ElseIf GetActionType(action) = UserActionTypes.DeleteBuffers Then
                For Each _currentBuffer In action.AffectedBuffers
                    ' Each connection is unhooked from its stations before the buffer leaves the
                    ' Buffers collection.
                    RemoveBufferConnection(_currentBuffer)
                    Buffers.Remove(_currentBuffer)
                Next
                staten = States.Initial
            ElseIf GetActionType(action) = UserActionTypes.DeleteStations Then
                ' Buffers attached to deleted stations are disconnected and removed first, so no
                ' remaining buffer refers to a removed station.
                For Each _currentBuffer In action.AffectedBuffers
                    RemoveBufferConnection(_currentBuffer)
                    Buffers.Remove(_currentBuffer)
                Next
                For Each _currentStation In action.AffectedStations
                    Stations.Remove(_currentStation)
                Next
                staten = States.Initial
            ElseIf GetActionType(action) = UserActionTypes.MoveBuffers Then
                For Each _currentBuffer In action.AffectedBuffers
                    ' The stored offset is a delta added to the current value. For example, an
                    ' offset of 0 with OffsetY 15 moves a buffer at offset 30 to 45.
                    SetBufferVerticalOffset(_currentBuffer, GetBufferVerticalOffset(_currentBuffer) + GetActionOffsetY(action))
                    _selectedBuffers.Add(_currentBuffer)
                Next
                staten = States.SelectedBuffers
            ElseIf GetActionType(action) = UserActionTypes.MoveStations Then
                For Each _currentStation In action.AffectedStations
                    ' Both coordinates shift by the action's offsets. For example, a station at
                    ' (100, 50) with OffsetX 20 and OffsetY -10 ends at (120, 40).
                    SetStationPosition(_currentStation, New Point(GetStationPosition(_currentStation).X + GetActionOffsetX(action), GetStationPosition(_currentStation).Y + GetActionOffsetY(action)))
                    _selectedStations.Add(_currentStation)
                Next
                staten = States.SelectedStations
            ElseIf GetActionType(action) = UserActionTypes.PasteStationsAndBuffers Then
                For Each _currentStation In action.AffectedStations
                    Stations.Add(_currentStation)
                    _selectedStations.Add(_currentStation)
                Next
                ' Pasted buffers are re-added and rewired like connected ones but are not put into
                ' the selection; only the pasted stations are selected.
                For Each _currentBuffer In action.AffectedBuffers
                    Buffers.Add(_currentBuffer)
                    Dim predecessor As Object = GetPredecessorStation(_currentBuffer)
                    connectedBuffer = _currentBuffer
                    successorStation = CType(GetSuccessorStation(connectedBuffer), Station)
                    CType(predecessor, Station).addSuccessorWithGivenBuffer(successorStation, _currentBuffer)
                    SetSuccessorStation(connectedBuffer, successorStation)
                Next
                staten = States.SelectedStations
            ElseIf GetActionType(action) = UserActionTypes.SetBearbeitungsrate Then
                For Each _currentStation In action.AffectedStations
                    ' Every affected station receives the same new value, converted from the
                    ' action's stored object to Decimal.
                    SetServiceRate(_currentStation, ToDecimalValue(GetActionNewValue(action)))
                    _selectedStations.Add(_currentStation)
                Next
                staten = States.SelectedStations
            ElseIf GetActionType(action) = UserActionTypes.SetVariationskoeffizient Then
                For Each _currentStation In action.AffectedStations
                    SetCoefficientOfVariation(_currentStation, ToDecimalValue(GetActionNewValue(action)))
                    _selectedStations.Add(_currentStation)
                Next
                staten = States.SelectedStations
            ElseIf GetActionType(action) = UserActionTypes.SetMTTF Then
                For Each _currentStation In action.AffectedStations
                    SetMeanTimeToFailure(_currentStation, ToDecimalValue(GetActionNewValue(action)))
                    _selectedStations.Add(_currentStation)
                Next
                staten = States.SelectedStations
            ElseIf GetActionType(action) = UserActionTypes.SetMTTR Then
                For Each _currentStation In action.AffectedStations
                    SetMeanTimeToRepair(_currentStation, ToDecimalValue(GetActionNewValue(action)))
                    _selectedStations.Add(_currentStation)
                Next
                staten = States.SelectedStations
            ElseIf GetActionType(action) = UserActionTypes.SetCoefficientOfVariationOfRepairTime Then
                For Each _currentStation In action.AffectedStations
                    SetCoefficientOfVariationOfRepairTime2(_currentStation, ToDecimalValue(GetActionNewValue(action)))
                    _selectedStations.Add(_currentStation)
                Next
                staten = States.SelectedStations
            ElseIf GetActionType(action) = UserActionTypes.SetDefectQuota Then
                For Each _currentStation In action.AffectedStations
                    SetDefectQuota2(_currentStation, ToDecimalValue(GetActionNewValue(action)))
                    _selectedStations.Add(_currentStation)
                Next
                staten = States.SelectedStations
            ElseIf GetActionType(action) = UserActionTypes.SetIsControlStation Then
                For Each _currentStation In action.AffectedStations
                    ' This flag is converted to Boolean rather than Decimal, unlike the numeric
                    ' property branches above.
                    SetIsControlStation2(_currentStation, ToBooleanValue(GetActionNewValue(action)))
                    _selectedStations.Add(_currentStation)
                Next
                staten = States.SelectedStations
            ElseIf GetActionType(action) = UserActionTypes.SetName Then
                For Each _currentStation In action.AffectedStations
                    SetStationName(_currentStation, ToStringValue(GetActionNewValue(action)))
                    _selectedStations.Add(_currentStation)
                Next
                staten = States.SelectedStations
            ElseIf GetActionType(action) = UserActionTypes.SetBufferSpaces Then
                For Each _currentBuffer In action.AffectedBuffers
                    ' Buffer capacity is the one redo value that is converted to an integer.
                    SetBufferSpaces2(_currentBuffer, ConvertToInteger(GetActionNewValue(action)))
                    _selectedBuffers.Add(_currentBuffer)
                Next
                staten = States.SelectedBuffers
            End If
        Loop

        ' The whole group goes back to _undoStack as a single entry, so one Undo click reverts
        ' everything this click redid.
        _undoStack.Push(redoneActions)
        ' The diagram is repainted once, after all actions in the group have been applied.
        RedrawControl(GetSystemPictureBox(Me))
        RefreshControls()
    End Sub

End Class
End Namespace
