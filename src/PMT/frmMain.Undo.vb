' Undoes the most recent group of user edits on the main form. It pops one group of actions from
' _undoStack and reverses each action against the Stations and Buffers collections. The reversed
' actions are collected into a new stack, which is pushed onto _redoStack. The current selection
' is rebuilt from the items each action touched, and currentState is set to match. The canvas is
' redrawn and the controls refreshed once, after the whole group has been handled.
Imports System.Xml.Serialization.XmlSerializer
Imports System.Xml.Serialization
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TileControl
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic

Namespace PMT
Partial Public Class frmMain

    Inherits Form

#Region "Variables"


#End Region

#Region "Undo/Redo"

    'Makes Undo
    Private Sub OnUndoClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim userActionGroup As Stack(Of UserAction)

        ' An empty undo stack makes the click do nothing, so no redo entry is pushed.
        If GetUndoStackCount(_undoStack) <> 0 Then
            userActionGroup = _undoStack.Pop
            ' The group is popped last action first, and each action is pushed here. This leaves
            ' the oldest action on top, so popping this stack gives the original order again.
            Dim reverseSingleUserAction As New Stack(Of UserAction)

            ' The selection is emptied first, so afterwards it holds only the stations and buffers
            ' touched by this group.
            ClearStations(_selectedStations)
            ClearBuffers(_selectedBuffers)

            ' The loop drains the popped group completely, so the actions survive only in
            ' reverseSingleUserAction.
            While GetUserActionCount(userActionGroup) > 0
                Dim userAction As UserAction
                userAction = userActionGroup.Pop

                ' The action is pushed before its type is checked. An action type with no case
                ' below is still passed to redo unchanged.
                reverseSingleUserAction.Push(userAction)

                ' Each case applies the inverse of the recorded action. For a group with mixed
                ' types, the currentState set by the last action processed is the one that
                ' remains.
                Select Case GetActionType(userAction)
                    Case UserActionTypes.AddStation
                        For Each _currentStation In userAction.AffectedStations
                            ' Only the station is removed; no buffers are touched for this action
                            ' type.
                            Stations.Remove(_currentStation)
                        Next
                        currentState = States.Initial

                    Case UserActionTypes.ConnectStations
                        For Each _currentBuffer In userAction.AffectedBuffers
                            ' The buffer is detached from its stations before it leaves the
                            ' Buffers list.
                            RemoveBufferConnection(_currentBuffer)
                            Buffers.Remove(_currentBuffer)
                        Next
                        currentState = States.Initial

                    Case UserActionTypes.DeleteBuffers
                        For Each _currentBuffer In userAction.AffectedBuffers
                            ' The deleted buffer object is reinserted and selected, then
                            ' reattached between the stations it still references.
                            Buffers.Add(_currentBuffer)
                            _selectedBuffers.Add(_currentBuffer)

                            Dim predecessor As Station = CType(GetPredecessorStation(_currentBuffer), Station)
                            Dim affectedBuffer As Buffer = _currentBuffer
                            Dim successor As Station = CType(GetSuccessorStation(affectedBuffer), Station)
                            ' The same buffer instance is reused for the link, so other undo or
                            ' redo entries that refer to it still match.
                            predecessor.addSuccessorWithGivenBuffer(successor, _currentBuffer)
                            SetSuccessorStation(affectedBuffer, successor)
                        Next
                        currentState = States.SelectedBuffers

                    Case UserActionTypes.DeleteStations
                        ' Stations are restored before their buffers, so the buffers reconnect to
                        ' stations that are already back in the list.
                        For Each _currentStation In userAction.AffectedStations
                            Stations.Add(_currentStation)
                            _selectedStations.Add(_currentStation)
                        Next

                        For Each _currentBuffer In userAction.AffectedBuffers
                            ' Unlike the DeleteBuffers case, buffers restored here are not added
                            ' to the selection.
                            Buffers.Add(_currentBuffer)

                            Dim predecessor As Station = CType(GetPredecessorStation(_currentBuffer), Station)
                            Dim affectedBuffer As Buffer = _currentBuffer
                            Dim successor As Station = CType(GetSuccessorStation(affectedBuffer), Station)
                            predecessor.addSuccessorWithGivenBuffer(successor, _currentBuffer)
                            SetSuccessorStation(affectedBuffer, successor)
                        Next
                        currentState = States.SelectedStations

                    Case UserActionTypes.MoveBuffers
                        For Each _currentBuffer In userAction.AffectedBuffers
                            ' Buffers move only vertically. A buffer at offset 35 whose move
                            ' recorded OffsetY 20 returns to 15.
                            SetBufferVerticalOffset(_currentBuffer, GetBufferVerticalOffset(_currentBuffer) - GetActionOffsetY(userAction))
                            _selectedBuffers.Add(_currentBuffer)
                        Next
                        currentState = States.SelectedBuffers

                    Case UserActionTypes.MoveStations
                        For Each _currentStation In userAction.AffectedStations
                            ' Both recorded offsets are subtracted. A station at (100,50) moved by
                            ' (30,-10) returns to (70,60).
                            SetStationPosition(_currentStation, New Point(GetStationPosition(_currentStation).X - GetActionOffsetX(userAction), GetStationPosition(_currentStation).Y - GetActionOffsetY(userAction)))
                            _selectedStations.Add(_currentStation)
                        Next
                        currentState = States.SelectedStations

                    Case UserActionTypes.PasteStationsAndBuffers
                        ' Buffers are removed first and unlinked from their stations before the
                        ' pasted stations themselves are removed.
                        For Each _currentBuffer In userAction.AffectedBuffers
                            RemoveBufferConnection(_currentBuffer)
                            Buffers.Remove(_currentBuffer)
                        Next

                        For Each _currentStation In userAction.AffectedStations
                            Stations.Remove(_currentStation)
                        Next
                        currentState = States.Initial

                    Case UserActionTypes.SetBearbeitungsrate
                        For Each _currentStation In userAction.AffectedStations
                            ' The action holds one old value, so every affected station receives
                            ' that same value back.
                            SetServiceRate(_currentStation, ToDecimalValue(GetActionOldValue(userAction)))
                            _selectedStations.Add(_currentStation)
                        Next
                        currentState = States.SelectedStations

                    Case UserActionTypes.SetVariationskoeffizient
                        For Each _currentStation In userAction.AffectedStations
                            SetCoefficientOfVariation(_currentStation, ToDecimalValue(GetActionOldValue(userAction)))
                            _selectedStations.Add(_currentStation)
                        Next
                        currentState = States.SelectedStations

                    Case UserActionTypes.SetMTTF
                        For Each _currentStation In userAction.AffectedStations
                            SetMeanTimeToFailure(_currentStation, ToDecimalValue(GetActionOldValue(userAction)))
                            _selectedStations.Add(_currentStation)
                        Next
                        currentState = States.SelectedStations

                    Case UserActionTypes.SetMTTR
                        For Each _currentStation In userAction.AffectedStations
                            SetMeanTimeToRepair(_currentStation, ToDecimalValue(GetActionOldValue(userAction)))
                            _selectedStations.Add(_currentStation)
                        Next
                        currentState = States.SelectedStations

                    Case UserActionTypes.SetCoefficientOfVariationOfRepairTime
                        For Each _currentStation In userAction.AffectedStations
                            SetCoefficientOfVariationOfRepairTime2(_currentStation, ToDecimalValue(GetActionOldValue(userAction)))
                            _selectedStations.Add(_currentStation)
                        Next
                        currentState = States.SelectedStations

                    Case UserActionTypes.SetDefectQuota
                        For Each _currentStation In userAction.AffectedStations
                            SetDefectQuota2(_currentStation, ToDecimalValue(GetActionOldValue(userAction)))
                            _selectedStations.Add(_currentStation)
                        Next
                        currentState = States.SelectedStations

                    Case UserActionTypes.SetIsControlStation
                        For Each _currentStation In userAction.AffectedStations
                            ' The stored old value is converted to Boolean here, because this
                            ' property is a flag rather than a number.
                            SetIsControlStation2(_currentStation, ToBooleanValue(GetActionOldValue(userAction)))
                            _selectedStations.Add(_currentStation)
                        Next
                        currentState = States.SelectedStations

                    Case UserActionTypes.SetName
                        For Each _currentStation In userAction.AffectedStations
                            SetStationName(_currentStation, ToStringValue(GetActionOldValue(userAction)))
                            _selectedStations.Add(_currentStation)
                        Next
                        currentState = States.SelectedStations

                    Case UserActionTypes.SetBufferSpaces
                        For Each _currentBuffer In userAction.AffectedBuffers
                            ' The stored old value for buffer spaces is converted to an integer
                            ' rather than a Decimal.
                            SetBufferSpaces2(_currentBuffer, ConvertToInteger(GetActionOldValue(userAction)))
                            _selectedBuffers.Add(_currentBuffer)
                        Next
                        currentState = States.SelectedBuffers

                End Select

            End While

            ' The reversed group is pushed even when the popped group held no actions.
            _redoStack.Push(reverseSingleUserAction)

            ' Redrawing happens once, after all actions in the group have been reversed.
            RedrawControl(GetSystemPictureBox(Me))
            RefreshControls()
        End If

    End Sub

#End Region

End Class
End Namespace
