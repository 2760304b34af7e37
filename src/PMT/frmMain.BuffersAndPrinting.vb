' Lays out a station's predecessor buffers in an evenly spaced vertical column, records each shift
' as an undoable action, and handles the print menu commands. ApplyToSelectedStations runs that
' layout for every selected station, then redraws once. Preview and print both copy the page-setup
' dialog's settings into the shared print document before rendering.
Namespace PMT
Partial Public Class frmMain
    Inherits Form

#Region "Buffers Dragging"


#End Region

#Region "Undo/Redo."
#End Region

    Private Sub PlanBufferMove(ByVal station As Station)
        Dim targetY As Integer
        Dim actions As Stack(Of UserAction)
        Dim buffers As Buffer()
        Dim index As Integer
        Dim stations As List(Of Station)
        Dim movedBuffers As List(Of Buffer)

        Dim bufferArray As Object = BuffersToArray(station.PredecessorBuffers)
        ' Centres a column of buffers spaced 32 apart: for 3 buffers, (0 - (96 - 16)) / 2 + 24 =
        ' -16, giving slots -16, 16 and 48.
        targetY = CInt(RoundValue((0 - (GetBufferCount(station.PredecessorBuffers) * 32 - 16)) / 2 + 24))
        ' Sorting top-down keeps the buffers in their current vertical order, so the topmost
        ' buffer takes the first slot.
        SortArray(bufferArray, New BuffersTopDownSort())
        actions = New Stack(Of UserAction)()
        buffers = DirectCast(bufferArray, Buffer())

        ' Move by each checked buffer.
        For index = 0 To buffers.Length - 1
            ' Load buffer to move.
            _currentBuffer = buffers(index)

            If targetY - GetBufferVerticalOffset(_currentBuffer) <> 0 Then
                stations = New List(Of Station)
                movedBuffers = New List(Of Buffer)
                movedBuffers.Add(_currentBuffer)
                ' The delta must be computed before the offset is overwritten, so that undo can
                ' move the buffer back by exactly that amount.
                actions.Push(New UserAction(UserActionTypes.MoveBuffers, stations, movedBuffers, 0, targetY - GetBufferVerticalOffset(_currentBuffer), Nothing, Nothing))
                ClearUndoHistory(_redoStack)

                ' Move.
                SetBufferVerticalOffset(_currentBuffer, targetY)
            End If

            targetY += 32
        Next

        ' Save undo/redo action
        If GetUserActionCount(actions) > 0 Then
            ' All moves for one station are pushed as one group, so a single undo reverts the
            ' whole layout; nothing is pushed if no buffer moved.
            _undoStack.Push(actions)
        End If

    End Sub

#Region "Buffer Height & Move Up"
    Private Sub ApplyToSelectedStations(ByVal sender As Object, ByVal e As EventArgs)
        If _selectionState = States.SelectedStations Then

            ' _currentStation is a field used as the loop variable, so it still holds the last
            ' selected station after the loop ends.
            For Each _currentStation In _selectedStations
                PlanBufferMove(_currentStation)
            Next

            RedrawControl(GetSystemPictureBox(Me))
        End If
    End Sub

    Private Sub ToggleLocateBuffersAutomatically(ByVal sender As Object, ByVal e As EventArgs)
        ConnectModeActive = Not ConnectModeActive
        SetMenuChecked(GetLocateBuffersAutomaticallyMenuItem(Me), ConnectModeActive)
    End Sub

    Private Sub OnPageSetupClick(ByVal sender As Object, ByVal e As EventArgs)
        SetPageSetupDocument(GetPageSetupDialog(Me), GetPrintDocument(Me))
        ShowDialogResult(GetPageSetupDialog(Me))
    End Sub

    Private Sub ShowPrintPreview(ByVal sender As Object, ByVal e As EventArgs)
        ' Copied on every preview, so the preview reflects the most recent page setup.
        SetDefaultPageSettings(GetPrintDocument(Me), GetPageSettings(GetPageSetupDialog(Me)))
        _needsRefresh = 1
        _clickCount = 1

        Dim preview As New PrintPreviewDialog()
        SetPreviewDocument(preview, GetPrintDocument(Me))
        ShowControl(preview)
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As EventArgs)
        If ShowDialogResult(GetPrintDialog(Me)) = DialogResult.OK Then
            SetPrinterSettings(GetPrintDocument(Me), GetPrinterSettings(GetPrintDialog(Me)))
            SetDefaultPageSettings(GetPrintDocument(Me), GetPageSettings(GetPageSetupDialog(Me)))
            _needsRefresh = 1
            _clickCount = 1
            PrintDocument(GetPrintDocument(Me))
        End If
    End Sub

#End Region

End Class
End Namespace
