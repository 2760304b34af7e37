' Restricts what can be typed into the two probability grids and into text boxes, and switches the
' form between distribution modes. The key-press handlers let through digits, control keys and one
' occurrence of the character in Geometry.UiDefaults.DefaultValue; column 0 of each grid takes
' whole numbers only. Each menu handler checks only its own item, calls ResetSimulationState, sets
' _currentStage (normal 1, discrete 2, gamma 0), sets which controls are enabled, and resets the
' chart. PauseFor waits on the form's timer while still processing UI events.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class tssimul
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each keystroke first clears the error text. A rejected key sets a message and marks the
    ''' event handled, so the editor never gets the character.
    ''' </summary>
    Public Sub NumeinFG(sender As Object, e As KeyPressEditEventArgs)
        SetValidationError(GetErrorProvider(Me), GetGridEditor(GetFgProb(Me)), "")
        ' Column 0 allows only digits and control keys. The special character is rejected here,
        ' and the method exits before the general check.
        If GetEditColumn(e) = 0 Then
            If Not (IsDigitChar(GetEditKeyChar(e)) Or IsControlChar(GetEditKeyChar(e))) Then
                SetValidationError(GetErrorProvider(Me), GetGridEditor(GetFgProb(Me)), Localization.SharedState.WholeNumberHint)
                SetEditHandled(e, True)
                Exit Sub
            End If
        End If
        ' Other columns also accept the special character, but only while the editor text does not
        ' yet contain it. Typing it twice leaves one copy.
        If Not (IsDigitChar(GetEditKeyChar(e)) Or IsControlChar(GetEditKeyChar(e)) Or (CStr(GetEditKeyChar(e)) = Geometry.UiDefaults.DefaultValue And IndexOfText(GetControlText(GetGridEditor(GetFgProb(Me))), Geometry.UiDefaults.DefaultValue) = -1)) Then
            SetValidationError(GetErrorProvider(Me), GetGridEditor(GetFgProb(Me)), Localization.SharedState.OkOnly2)
            SetEditHandled(e, True)
        End If
    End Sub

    ''' <summary>
    ''' Same rules as NumeinFG, applied to the grid from GetFgProbL.
    ''' </summary>
    Public Sub NumeinFGL(sender As Object, e As KeyPressEditEventArgs)
        SetValidationError(GetErrorProvider(Me), GetGridEditor(GetFgProbL(Me)), "")
        If GetEditColumn(e) = 0 Then
            If Not (IsDigitChar(GetEditKeyChar(e)) Or IsControlChar(GetEditKeyChar(e))) Then
                SetValidationError(GetErrorProvider(Me), GetGridEditor(GetFgProbL(Me)), Localization.SharedState.WholeNumberHint)
                SetEditHandled(e, True)
                Exit Sub
            End If
        End If
        If Not (IsDigitChar(GetEditKeyChar(e)) Or IsControlChar(GetEditKeyChar(e)) Or (CStr(GetEditKeyChar(e)) = Geometry.UiDefaults.DefaultValue And IndexOfText(GetControlText(GetGridEditor(GetFgProbL(Me))), Geometry.UiDefaults.DefaultValue) = -1)) Then
            SetValidationError(GetErrorProvider(Me), GetGridEditor(GetFgProbL(Me)), Localization.SharedState.OkOnly2)
            SetEditHandled(e, True)
        End If
    End Sub

    ''' <summary>
    ''' Text-box version of the same rule. The sender is cast to Control. The check for an existing
    ''' special character is made by late binding through CallByName, with member names taken from
    ''' resources.
    ''' </summary>
    Public Sub Numein(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        SetValidationError(GetErrorProvider(Me), CType(sender, Control), "")
        If Not (IsDigitChar(GetPressedKey(e)) Or IsControlChar(GetPressedKey(e)) Or (CStr(GetPressedKey(e)) = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, GetResourceByIndex(2510), CallType.Get), GetResourceByIndex(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1)) Then
            SetValidationError(GetErrorProvider(Me), CType(sender, Control), Localization.SharedState.OkOnly2)
            SetKeyPressHandled(e, True)
        End If
    End Sub

    ''' <summary>
    ''' Zeroes the scalar results and clears the arrays, index buffers and the text boxes in two
    ''' table layouts. It also restores the button and group captions.
    ''' </summary>
    Private Sub ResetSimulationState()
        Dim i As Integer
        Dim b As Control
        _gainFactor = 0
        _demandSpreadA = 0
        _demandSpreadB = 0
        _peakValue = 0
        _baseOffset = 0
        _evMean = 0
        _startDelay = 0
        _endDelay = 0
        ClearArray(_evSeries, 0, _evSeries.Length)
        ClearArray(_outputBuffer, 0, _outputBuffer.Length)
        ClearArray(_massSamples, 0, _massSamples.Length)
        ' Only slots 1 to 50 are cleared, so both buffers need an upper bound of at least 50, and
        ' slot 0 keeps its value.
        For i = 1 To 50
            _rowIndexBuffer(i) = 0
            _cellIndexBuffer(i) = 0
        Next
        SetButtonText(GetFirstButton(Me), GetResourceByIndex(5418) & Localization.SharedState.StartCaptionSuffix)
        ' Errors while clearing these three stores are caught, so the text boxes and captions
        ' below are still reset.
        Try
            ClearArrivals(_demandRecords)
            ClearArray(Geometry.UiDefaults.SampleTable, 0, Geometry.UiDefaults.SampleTable.Length)
            ClearScheduleEntries(_gridColumns)
        Catch ex As Exception
        End Try
        For Each b In GetTableLayoutControls(GetTableLayoutPanel4(Me))
            If TypeOf b Is TextBox Then
                SetControlText(b, "")
            End If
        Next
        For Each b In GetTableLayoutControls(GetTableLayoutPanel5(Me))
            If TypeOf b Is TextBox Then
                SetControlText(b, "")
            End If
        Next
        SetGroupBoxText(GetGroupBox3(Me), Localization.SharedState.GroupCaption)
        ' Only stage 3 closes the file at _activeRow. Any error from the close is caught.
        If _currentStage = 3 Then
            Try
                CloseFiles(New Integer() {_activeRow})
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Values below 1 return at once. Otherwise the timer starts with an interval of a
    ''' milliseconds. Pending events keep being processed, so the form stays responsive, and the
    ''' method returns only once the timer is no longer enabled.
    ''' </summary>
    Private Sub PauseFor(a As Integer)
        If a < 1 Then Exit Sub
        SetTimerInterval(GetTimer(Me), a)
        StartTimer(GetTimer(Me))
        Do While IsTimerEnabled(GetTimer(Me))
            ProcessPendingEvents(GetDefaultSetting())
        Loop
    End Sub

    ''' <summary>
    ''' Normal mode enables the start and SvR controls and disables the Mr control.
    ''' </summary>
    Private Sub OnNormalDistributionClick(sender As Object, e As EventArgs) Handles NormalverteilungToolStripMenuItem.Click
        SetMenuItemChecked(GetNormalverteilungMenuItem(Me), True)
        SetMenuItemChecked(GetDiskreteVerteilungMenuItem(Me), False)
        SetMenuItemChecked(GetGammaverteilungMenuItem(Me), False)
        SetMenuItemChecked(GetExterneDateiMenuItem(Me), False)
        ' The reset runs before the stage changes, so a file opened in stage 3 is closed.
        ResetSimulationState()
        _currentStage = 1
        SetControlEnabled(GetStartControl(Me), True)
        SetControlEnabled(GetSvRControl(Me), True)
        SetControlEnabled(GetMrControl(Me), False)
        ChartReset()
        SetButtonText(GetFirstButton(Me), GetResourceByIndex(5418) & Localization.SharedState.StartCaptionSuffix)
    End Sub

    ''' <summary>
    ''' Discrete mode disables the start and SvR controls, fills the Mr text, and seeds grid rows 1
    ''' to 3. Column 0 comes from resources and column 1 gets 0.3, 0.4 and 0.3, which sum to 1.
    ''' </summary>
    Private Sub OnDiscreteDistributionClick(sender As Object, e As EventArgs) Handles DiskreteVerteilungToolStripMenuItem.Click
        SetMenuItemChecked(GetNormalverteilungMenuItem(Me), False)
        SetMenuItemChecked(GetDiskreteVerteilungMenuItem(Me), True)
        SetMenuItemChecked(GetGammaverteilungMenuItem(Me), False)
        SetMenuItemChecked(GetExterneDateiMenuItem(Me), False)
        ResetSimulationState()
        _currentStage = 2
        SetControlEnabled(GetStartControl(Me), False)
        SetControlEnabled(GetSvRControl(Me), False)
        SetTextBoxText(GetMrControl(Me), GetResourceByIndex(41182))
        SetGridCell(GetFgProb(Me), 1, 0, GetResourceByIndex(2200))
        SetGridCell(GetFgProb(Me), 2, 0, GetResourceByIndex(80672))
        SetGridCell(GetFgProb(Me), 3, 0, GetResourceByIndex(287494))
        SetGridCell(GetFgProb(Me), 1, 1, 0.3)
        SetGridCell(GetFgProb(Me), 2, 1, 0.4)
        SetGridCell(GetFgProb(Me), 3, 1, 0.3)
        ' The Mr control is enabled only after its text has been set.
        SetControlEnabled(GetMrControl(Me), True)
        ChartReset()
        SetButtonText(GetFirstButton(Me), GetResourceByIndex(5418) & Localization.SharedState.StartCaptionSuffix)
    End Sub

    ''' <summary>
    ''' Gamma mode uses stage 0 and enables the same controls as normal mode.
    ''' </summary>
    Private Sub OnGammaDistributionClick(sender As Object, e As EventArgs) Handles GammaverteilungToolStripMenuItem.Click
        SetMenuItemChecked(GetNormalverteilungMenuItem(Me), False)
        SetMenuItemChecked(GetDiskreteVerteilungMenuItem(Me), False)
        SetMenuItemChecked(GetGammaverteilungMenuItem(Me), True)
        SetMenuItemChecked(GetExterneDateiMenuItem(Me), False)
        ResetSimulationState()
        _currentStage = 0
        SetControlEnabled(GetStartControl(Me), True)
        SetControlEnabled(GetSvRControl(Me), True)
        SetControlEnabled(GetMrControl(Me), False)
        ChartReset()
        SetButtonText(GetFirstButton(Me), GetResourceByIndex(5418) & Localization.SharedState.StartCaptionSuffix)
    End Sub
End Class
End Namespace
