' Computes earliest and latest schedule times for every activity and writes them into a
' three-column result grid. The forward pass walks activities in ascending index order, so each
' predecessor must have a lower index than its successors. The backward pass walks in descending
' order and asks the user for the latest finish of each activity that has no successors.
' Form-level arrays carry the times from one pass to the next.
Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Naming Styles

#Enable Warning IDE1006 ' Naming Styles

    'Calculates the earliest start and finish times and the latest finish times (SEZ) of all activities
    Sub SEZBestimmen()

        Dim z, VerknIndex, ZaehlerNV As Integer
        Dim Eingabe As String
        Dim aktIndex, SpalteFEZ, SpalteSEZ As Object
        Dim ProjektDauerTemp, Prompttext, Titel As Object

        aktIndex = 0
        ' Row 0 is the header and activity i fills row i. Column 1 holds earliest finishes and
        ' column 2 holds latest finishes.
        GetResultGrid(Me).Cols.Count = 3
        GetResultGrid(Me).Rows.Count = _activityCount + 1
        SpalteFEZ = 1
        SpalteSEZ = 2
        GetResultGrid(Me)(0, 0) = GetResourceByIndex(189834)
        GetResultGrid(Me)(0, SpalteFEZ) = GetResourceByIndex(189856)
        GetResultGrid(Me)(0, SpalteSEZ) = GetResourceByIndex(189872)

        'Forward calculation
        Do
            aktIndex = aktIndex + 1
            If Geometry.UiDefaults.Durations(aktIndex) = 0 Then
                _startTimes(aktIndex) = 0
            End If
            If Geometry.UiDefaults.Durations(aktIndex) = 0 Then
                _finishTimes(aktIndex) = _startTimes(aktIndex) + Geometry.UiDefaults.Factors(aktIndex)
            End If
            'Check all predecessor activities
            For ZaehlerNV = 1 To Geometry.UiDefaults.Durations(aktIndex)
                VerknIndex = Geometry.UiDefaults.PredecessorTable(aktIndex, ZaehlerNV)
                ' The start only ever grows, to the largest predecessor finish plus the Slots lag.
                ' For example, finishes 5 and 6 with lags 2 and 0 give a start of 7.
                If _finishTimes(VerknIndex) + Geometry.UiDefaults.Slots(VerknIndex, aktIndex) > _startTimes(aktIndex) Then
                    _startTimes(aktIndex) = _finishTimes(VerknIndex) + Geometry.UiDefaults.Slots(VerknIndex, aktIndex)
                End If
            Next
            ' Finish equals start plus duration (Factors). _backupFinishTimes keeps a copy of this
            ' forward result.
            _finishTimes(aktIndex) = _startTimes(aktIndex) + Geometry.UiDefaults.Factors(aktIndex)
            _backupFinishTimes(aktIndex) = _finishTimes(aktIndex)
            GetResultGrid(Me)(aktIndex, SpalteFEZ) = _finishTimes(aktIndex) & ""
        Loop Until aktIndex = _activityCount

        'Backward calculation
        aktIndex = _activityCount + 1
        ' This stays -1 unless some latest start turns negative, in which case it is set to 0.
        _maxIterations = -1
        Do Until aktIndex = 1
            aktIndex = aktIndex - 1
            If Geometry.UiDefaults.ChildCounts(aktIndex) = 0 Then
                'End activity: the latest finish time is given by input
                Prompttext = Localization.SharedState.DurationPrompt
                Titel = Me.Text
                _currentMode = 0
                ' The default deadline is the sum of all durations, so durations 3, 4 and 2 give
                ' 9.
                For z = 1 To _activityCount
                    _currentMode = CInt(_currentMode + Geometry.UiDefaults.Factors(z))
                Next
                ProjektDauerTemp = _currentMode
                Eingabe = InputBox(Prompttext, Titel, ProjektDauerTemp)
                ' Empty input, non-numeric input, or a value below this activity's earliest finish
                ' all fall back to the summed default.
                If Eingabe = "" Then
                    Variances(aktIndex) = _currentMode
                ElseIf IsNumeric(Eingabe) Then
                    If CSng(Eingabe) >= _finishTimes(aktIndex) Then
                        Variances(aktIndex) = CSng(Eingabe)
                    Else
                        Variances(aktIndex) = _currentMode
                    End If
                Else
                    Variances(aktIndex) = _currentMode
                End If
                _floats(aktIndex) = Variances(aktIndex)
                _currentMode = CInt(Variances(aktIndex))
                GetResultGrid(Me)(aktIndex, SpalteSEZ) = Variances(aktIndex) & ""
            End If
            If Geometry.UiDefaults.ChildCounts(aktIndex) > 0 Then
                ' This sentinel is large so that the first successor always lowers it.
                Variances(aktIndex) = 9999999.0F
            End If
            'Check all successor activities
            For ZaehlerNV = 1 To Geometry.UiDefaults.ChildCounts(aktIndex)
                VerknIndex = Geometry.UiDefaults.Ranks(aktIndex, ZaehlerNV)
                ' The latest finish is the smallest successor latest start (Averages) minus the
                ' lag. Successors have higher indices, so they are already computed.
                If Averages(VerknIndex) - Geometry.UiDefaults.Slots(aktIndex, VerknIndex) < Variances(aktIndex) Then
                    Variances(aktIndex) = Averages(VerknIndex) - Geometry.UiDefaults.Slots(aktIndex, VerknIndex)
                    _floats(aktIndex) = Variances(aktIndex)
                End If
                GetResultGrid(Me)(aktIndex, SpalteSEZ) = Variances(aktIndex) & ""
            Next
            ' The latest start equals the latest finish minus the duration.
            Averages(aktIndex) = Variances(aktIndex) - Geometry.UiDefaults.Factors(aktIndex)
            If Averages(aktIndex) < 0 Then
                _maxIterations = 0
            End If
        Loop

    End Sub

End Class
End Namespace
