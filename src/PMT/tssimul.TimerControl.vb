' Handles the simulation form's menu, text box, checkbox and timer events. The external-file menu
' choice switches the form to stage 3 and clears the previous run, while the Text1 value and the
' automatic checkbox turn Timer1 on or off.
Namespace PMT
Partial Public Class tssimul
    Inherits Form

    Private Sub OnExternalFileClick(sender As Object, e As EventArgs) Handles ExterneDateiToolStripMenuItem.Click
        SetMenuItemChecked(GetNormalverteilungMenuItem(Me), False)
        SetMenuItemChecked(GetDiskreteVerteilungMenuItem(Me), False)
        SetMenuItemChecked(GetGammaverteilungMenuItem(Me), False)
        SetMenuItemChecked(GetExterneDateiMenuItem(Me), True)
        ' Stage 3 goes with the external-file menu item, the only one left checked above.
        _currentStage = 3
        SetControlEnabled(GetRunControl(Me), False)
        SetControlEnabled(GetSvRControl(Me), False)
        SetControlEnabled(GetMrControl(Me), False)
        ' Simulation state and chart are cleared before the first button's caption is reset.
        ResetSimulationState()
        ChartReset()
        SetButtonText(GetFirstButton(Me), ConcatStrings(GetResourceByIndex(5418), Localization.SharedState.StartCaptionSuffix))
    End Sub

    Private Sub OnTimerTick(sender As Object, e As EventArgs) Handles Timer1.Tick
        StopTimer(GetTimer(Me))
    End Sub

    Private Sub OnText1Leave(sender As Object, e As EventArgs) Handles Text1.Leave
        If ParseDouble(GetTextBoxText(GetFirstTextBox(Me))) > 0 Then
            SetTimerEnabled(GetTimer(Me), True)
            ' The entry is scaled by ten and rounded, e.g. 2.34 gives 23.4, which becomes 23.
            _currentRun = CInt(RoundValue(ParseDouble(GetTextBoxText(GetFirstTextBox(Me))) * 10))
        Else
            ' A value of zero or less disables the timer and sets _currentRun to 0.
            SetTimerEnabled(GetTimer(Me), False)
            _currentRun = 0
        End If
    End Sub

    Private Sub OnAutomaticCheckedChanged(sender As Object, e As EventArgs) Handles chkAutomatisch.CheckedChanged
        If IsCheckBoxChecked(GetAutomaticCheckBox(Me)) Then
            ' Automatic mode sets _periodCount to -1, while manual mode sets it to 0.
            _periodCount = -1
            SetTimerEnabled(GetTimer(Me), True)
        Else
            _periodCount = 0
            SetTimerEnabled(GetTimer(Me), False)
        End If
    End Sub

End Class

End Namespace
