' Fills the station and buffer property panels from the current selection and writes a typed
' buffer size back to the selected buffers. RefreshControls merges the values of every selected
' item into the text boxes, leaving a box blank where items differ, and shows only the panel that
' matches the selection state. ApplyBufferSpacing records one undo entry per buffer it changes and
' pushes them as a single group onto _undoStack, so one undo reverts the whole batch. Enter-key
' handlers route to ApplyParameters or ApplyBufferSpacing, and OnAvailabilityCheckStateChanged
' ties the failure and repair inputs to the availability box.
Namespace PMT
    Partial Public Class frmMain
        Inherits Form

        Private Sub ApplyBufferSpacing(sender As Object, e As EventArgs)
            ' Collects this call's undo entries; it is pushed only if non-empty, so an edit that
            ' changes nothing leaves the undo history untouched.
            Dim undoActions As New Stack(Of UserAction)
            ' Does nothing unless the box has text and the buffer panel is showing; the picture is
            ' still refreshed at the end.
            If txtBufferSpaces.Text <> "" And pnlBufferProperties.Visible Then
                Dim spaces As Decimal = ParseAmount(txtBufferSpaces.Text)
                ' Fractional input is floored, so 3.7 becomes 3. Negative values, or values at or
                ' above Integer.MaxValue, only show the warning. The upper bound keeps the CInt
                ' conversion below from overflowing.
                If spaces >= 0 And spaces < Integer.MaxValue Then
                    For Each _currentBuffer In _selectedBuffers
                        ' Buffers that already hold the floored size are skipped, so they get no
                        ' undo entry.
                        If _currentBuffer.BufferSpaces <> Math.Floor(spaces) Then
                            Dim stations As New List(Of Station)
                            Dim buffers As New List(Of Buffer)
                            buffers.Add(_currentBuffer)
                            ' The stations list is empty because only buffers are affected. The
                            ' entry is built before the assignment below, so it captures the
                            ' buffer's old size.
                            undoActions.Push(New UserAction(UserActionTypes.SetBufferSpaces, stations, buffers, 0, 0, _currentBuffer.BufferSpaces, Math.Floor(spaces)))
                            _currentBuffer.BufferSpaces = CInt(Math.Floor(spaces))
                        End If
                    Next
                Else
                    ' The warning text is assembled from localized fragments placed around the
                    ' maximum value.
                    MessageBox.Show(CStr(GetLocalizedValue(93618) & Integer.MaxValue.ToString() & GetLocalizedValue(91894)), CStr(GetLocalizedValue(91974)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
                End If
            End If
            If undoActions.Count > 0 Then
                _undoStack.Push(undoActions)
            End If
            picSystem.Refresh()
        End Sub

        Private Sub ConfirmOnEnter(sender As Object, e As KeyPressEventArgs)
            ' Enter confirms the station panel without a sender or event arguments.
            If e.KeyChar = Chr(Keys.Enter) Then ApplyParameters(Nothing, Nothing)
        End Sub

        Private Sub ApplyBufferSpacingOnEnter(sender As Object, e As KeyPressEventArgs)
            If e.KeyChar = Chr(Keys.Enter) Then ApplyBufferSpacing(Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' Merges each property across the selection using sentinels: -1 means no item seen yet and
        ''' -2 means items disagree. For example, service rates 2, 2, 3 go -1 → 2 → 2 → -2. Any
        ''' negative result shows as a blank box.
        ''' </summary>
        Private Sub RefreshControls()
            Dim stationName As String
            Dim serviceRate, variation, mttf, mttr, repairVariation, defectQuota As Decimal
            Dim controlState As Integer
            Dim bufferSpaces As Integer
            If _state = States.SelectedStations Or _state = States.ClickSelectingStation Or _state = States.MovingStations Then
                ' The localized placeholder serves as the name's "none seen yet" sentinel, and a
                ' conflict sets the name to an empty string.
                stationName = CStr(GetLocalizedValue(93804))
                serviceRate = -1
                variation = -1
                mttf = -1
                mttr = -1
                repairVariation = -1
                defectQuota = -1
                controlState = -1
                For Each _currentStation In _selectedStations
                    If stationName = CStr(GetLocalizedValue(93804)) Or stationName = _currentStation.Name Then
                        stationName = _currentStation.Name
                    Else
                        stationName = ""
                    End If
                    If serviceRate = -1 Or serviceRate = _currentStation.ServiceRate Then
                        serviceRate = _currentStation.ServiceRate
                    Else
                        serviceRate = -2
                    End If
                    If variation = -1 Or variation = _currentStation.CoefficientOfVariation Then
                        variation = _currentStation.CoefficientOfVariation
                    Else
                        variation = -2
                    End If
                    If mttf = -1 Or mttf = _currentStation.MeanTimeToFailure Then
                        mttf = _currentStation.MeanTimeToFailure
                    Else
                        mttf = -2
                    End If
                    If mttr = -1 Or mttr = _currentStation.MeanTimeToRepair Then
                        mttr = _currentStation.MeanTimeToRepair
                    Else
                        mttr = -2
                    End If
                    If repairVariation = -1 Or repairVariation = _currentStation.CoefficientOfVariationOfRepairTime Then
                        repairVariation = _currentStation.CoefficientOfVariationOfRepairTime
                    Else
                        repairVariation = -2
                    End If
                    If defectQuota = -1 Or defectQuota = _currentStation.DefectQuota Then
                        defectQuota = _currentStation.DefectQuota
                    Else
                        defectQuota = -2
                    End If
                    ' And binds tighter than Or, so this reads: unset, or (0 and not a control
                    ' station), or (1 and a control station). The result is 1 for checked, 0 for
                    ' unchecked, and -2 on a mix.
                    If controlState = -1 Or controlState = 0 And Not _currentStation.IsControlStation Or controlState = 1 And _currentStation.IsControlStation Then
                        If _currentStation.IsControlStation Then controlState = 1
                        If Not _currentStation.IsControlStation Then controlState = 0
                    Else
                        controlState = -2
                    End If
                Next
                txtName.Text = stationName

                If serviceRate < 0 Then
                    txtServiceRate.Text = ""
                Else
                    txtServiceRate.Text = serviceRate.ToString()
                End If
                If variation < 0 Then
                    txtVariation.Text = ""
                Else
                    txtVariation.Text = variation.ToString()
                End If
                If mttf < 0 Then
                    txtMttf.Text = ""
                Else
                    txtMttf.Text = mttf.ToString()
                End If
                If mttr < 0 Then
                    txtMttr.Text = ""
                Else
                    txtMttr.Text = mttr.ToString()
                End If

                ' These checks run in order and later ones win. With mttf 5 and mttr -2, the box
                ' is checked first and then set to indeterminate. An empty selection leaves both
                ' values at -1, which also gives indeterminate.
                If mttf > 0 Or mttr > 0 Then chkAvailability.CheckState = CheckState.Checked
                If mttf = 0 And mttr = 0 Then chkAvailability.CheckState = CheckState.Unchecked
                If mttf < 0 Or mttr < 0 Then chkAvailability.CheckState = CheckState.Indeterminate
                ' Called directly so the enabled state of the failure inputs follows the check
                ' state just assigned.
                OnAvailabilityCheckStateChanged(Nothing, Nothing)

                If repairVariation < 0 Then
                    txtRepairTimeVariation.Text = ""
                Else
                    txtRepairTimeVariation.Text = repairVariation.ToString()
                End If
                If defectQuota < 0 Then
                    txtDefectQuota.Text = ""
                Else
                    ' The quota is held as a fraction and shown as a percentage: 0.05 becomes
                    ' 5.00, followed by the localized suffix.
                    txtDefectQuota.Text = (defectQuota * 100).ToString() & GetLocalizedValue(91216)
                End If

                If controlState = 0 Then
                    chkControlStation.CheckState = CheckState.Unchecked
                ElseIf controlState = 1 Then
                    chkControlStation.CheckState = CheckState.Checked
                Else
                    ' This also covers -1, which occurs when no station is selected.
                    chkControlStation.CheckState = CheckState.Indeterminate
                End If

                pnlStationProperties.Visible = True
                pnlBufferProperties.Visible = False
            ElseIf _state = States.SelectedBuffers Or _state = States.ClickSelectingBuffer Or _state = States.MovingBuffers Then
                ' This uses the same -1/-2 merge as the stations, applied to buffer sizes.
                bufferSpaces = -1
                For Each _currentBuffer In _selectedBuffers
                    If bufferSpaces = -1 Or bufferSpaces = _currentBuffer.BufferSpaces Then
                        bufferSpaces = _currentBuffer.BufferSpaces
                    Else
                        bufferSpaces = -2
                    End If
                Next
                If bufferSpaces < 0 Then
                    txtBufferSpaces.Text = ""
                Else
                    txtBufferSpaces.Text = bufferSpaces.ToString()
                End If

                pnlBufferProperties.Visible = True
                pnlStationProperties.Visible = False
            Else
                pnlBufferProperties.Visible = False
                pnlStationProperties.Visible = False
            End If
            Me.Focus()
        End Sub

        Private Sub OnAvailabilityCheckStateChanged(sender As Object, e As EventArgs)
            ' Only a full check enables the inputs; unchecked and indeterminate both disable them,
            ' so a mixed selection cannot edit failure values here.
            If chkAvailability.CheckState = CheckState.Checked Then
                txtMttf.Enabled = True
                txtMttr.Enabled = True
                txtRepairTimeVariation.Enabled = True
            Else
                txtMttf.Enabled = False
                txtMttr.Enabled = False
                txtRepairTimeVariation.Enabled = False
            End If
        End Sub
    End Class
End Namespace
