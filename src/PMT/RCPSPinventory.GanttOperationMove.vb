' Recomputes a Gantt schedule after an operation is moved, and wires chart resizing and GAMS model
' export and import to their handlers. ComputeSchedule snapshots the current start times and
' places the moved activity no earlier than its predecessors allow. It then runs a forward pass
' over the later activities, redraws the chart and fills the result grid. Finally it compares the
' new starts with the snapshot and highlights every activity that was pushed later.
Imports PMTLib
Imports PMT.GanttChart

Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Benennungsstile
    ''' <summary>
    ''' Copy of the start times taken before a recompute, compared afterwards to find the activities
    ''' that moved later.
    ''' </summary>
    Private _savedStartTimes As Single()
#Enable Warning IDE1006 ' Benennungsstile

    Private Sub ComputeSchedule(op As Operation)
        Dim startIndex As Integer, index As Integer, pred As Integer
        Dim predCount As Integer, succCount As Integer, lastRow As Integer

        CopyArray(_startTimes, _savedStartTimes, _startTimes.Length)
        _isExporting = True
        If _isExporting Then
            ' The operation key is parsed and rounded to the activity number used to index every
            ' schedule array.
            startIndex = CInt(RoundValue(ParseNumber(GetOperationKey(op))))
            ResultCount = startIndex
            ' A start before zero is clamped to zero, and the method returns without recomputing
            ' or redrawing.
            If GetOperationStartDate(op) < 0 Then
                SetOperationStartDate(op, 0)
                Exit Sub
            End If
            ' Durations serves as the predecessor count, and each predecessor pushes the start to
            ' its finish plus Slots. For example, a drop at 3 with a predecessor finishing at 5
            ' and a gap of 2 moves the start to 7.
            predCount = Geometry.UiDefaults.Durations(ResultCount)
            For index = 1 To predCount
                pred = Geometry.UiDefaults.PredecessorTable(ResultCount, index)
                If _finishTimes(pred) + Geometry.UiDefaults.Slots(pred, ResultCount) > GetOperationStartDate(op) Then
                    SetOperationStartDate(op, _finishTimes(pred) + Geometry.UiDefaults.Slots(pred, ResultCount))
                End If
            Next
            _startTimes(ResultCount) = CSng(GetOperationStartDate(op))
            ' With Factors of 4, that start of 7 gives a finish of 11.
            _finishTimes(ResultCount) = _startTimes(ResultCount) + Geometry.UiDefaults.Factors(ResultCount)
            _startTimes(startIndex) = CSng(ValToDouble(GetOperationStartDate(op)))
            _finishTimes(startIndex) = _startTimes(startIndex) + Geometry.UiDefaults.Factors(startIndex)
            ' Later activities are recomputed in number order, so each predecessor with a lower
            ' number already holds its updated finish.
            Do While ResultCount < _activityCount
                ResultCount += 1
                ' An activity without predecessors is reset to start at zero.
                If Geometry.UiDefaults.Durations(ResultCount) = 0 Then
                    _startTimes(ResultCount) = 0
                    _finishTimes(ResultCount) = _startTimes(ResultCount) + Geometry.UiDefaults.Factors(ResultCount)
                End If
                succCount = Geometry.UiDefaults.Durations(ResultCount)
                For index = 1 To succCount
                    pred = Geometry.UiDefaults.PredecessorTable(ResultCount, index)
                    ' Starts are only raised here, so an activity whose predecessors now finish
                    ' earlier keeps its old start.
                    If _finishTimes(pred) + Geometry.UiDefaults.Slots(pred, ResultCount) > _startTimes(ResultCount) Then
                        _startTimes(ResultCount) = _finishTimes(pred) + Geometry.UiDefaults.Slots(pred, ResultCount)
                    End If
                Next
                _finishTimes(ResultCount) = _startTimes(ResultCount) + Geometry.UiDefaults.Factors(ResultCount)
                If ResultCount = _activityCount Then
                    ResultCount = _activityCount + 1
                End If
            Loop
            gantt()
        End If
        _isExporting = False

        lastRow = _activityCount
        For index = 1 To lastRow
            SetGridCell(GetResultGrid(Me), index, 1, FormatValue(_startTimes(index), ""))
            SetGridCell(GetResultGrid(Me), index, 2, FormatValue(_finishTimes(index), ""))
            SetGridCell(GetResultGrid(Me), index, 3, FormatValue(Averages(index), ""))
            SetGridCell(GetResultGrid(Me), index, 4, FormatValue(Variances(index), ""))
            ' The residual is the average minus the computed start, and it is stored as well as
            ' shown.
            Residuals(index) = Averages(index) - _startTimes(index)
            SetGridCell(GetResultGrid(Me), index, 5, FormatValue(Residuals(index), ""))
        Next

        Try
            For pred = startIndex + 1 To _activityCount
                ' Only activities numbered after the moved one and now starting later than in the
                ' snapshot are highlighted.
                If _startTimes(pred) > _savedStartTimes(pred) Then
                    _currentOperation = DirectCast(GetGanttOperation(GetFirstGantt(Me), pred), Operation)
                    ' A new properties object built from the chart defaults gets both fill colours
                    ' set to the highlight colour and unrestricted dragging.
                    SetOperationStyle(_currentOperation, New GanttProperties.OperationProperties(DirectCast(GetGanttOperation(DirectCast(GetFirstGantt(Me), POMGantt).Defaults), GanttProperties.OperationProperties)))
                    DirectCast(GetFillColors(GetOperationStyle(_currentOperation)), Color())(0) = _highlightColor
                    DirectCast(GetFillColors(GetOperationStyle(_currentOperation)), Color())(1) = _highlightColor
                    SetAllowDragging(GetOperationStyle(_currentOperation), POMGantt.DragTypes.UnRestricted)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub HandleOperationMouse(op As Operation, e As MouseEventArgs)
    End Sub

    Private Sub ScaleGanttFontsToHeight(sender As Object, e As EventArgs)
        ' The ratio of the new chart height to the height stored last time scales the fonts. For
        ' example, 400 to 600 gives 1.5.
        Dim height As Double = GetControlHeight(GetFirstGantt(Me))
        If _elapsedSeconds > 0 Then
            Dim factor As Double = height / _elapsedSeconds
            Dim chart = GetFirstGantt(Me)
            AdjustGanttFontSizes(chart, factor)
            RefreshGantt(chart)
            _elapsedSeconds = height
        End If
    End Sub

    Private Sub ExportGamsModel(sender As Object, e As EventArgs)
        ' SEZBestimmen runs before the model file is written.
        SEZBestimmen()
        GAMSModellSchreiben(CStr(GetResourceByIndex(7058)))
    End Sub

    Private Sub ImportGamsResults(sender As Object, e As EventArgs)
        GAMSErgebnisEinlesen()
    End Sub
End Class
End Namespace
