' Computes a two-stage schedule for jobs in _indices order, taking stage-one times from column 1
' of _coefficients and stage-two times from column 2, and fills shared per-position arrays and
' totals.
Namespace PMT
Partial Public Class GanttChartForm3
    Inherits System.Windows.Forms.Form

    Private Sub CalculateMakespan()
        Dim i As Integer
        Dim n As Integer

        ' When _isDirty is set, the order is reset to positions 1 to _columnIndex in turn;
        ' position 1 is always read, so _columnIndex must be at least 1.
        If _isDirty Then
            For n = 1 To _columnIndex
                _indices(n) = n
            Next
        End If

        _startOffsets(1) = 0
        _detailCoefficients(1) = _coefficients(_indices(1), 1)
        _durations(1) = _detailCoefficients(1)
        _approximation(1) = _durations(1) + _coefficients(_indices(1), 2)
        _runningSum = _durations(1)

        For i = 2 To _columnIndex
            _startOffsets(i) = _detailCoefficients(i - 1)
            _detailCoefficients(i) = _startOffsets(i) + _coefficients(_indices(i), 1)
            ' Stage two starts at the later of the previous stage-two finish and this stage-one
            ' finish, and any wait adds to _runningSum. For jobs (3,2) then (1,4), stage one ends
            ' at 3 and 4, and 5 ≥ 4, so job 2 runs from 5 to 9.
            If _approximation(i - 1) >= _detailCoefficients(i) Then 'check for cross over
                _durations(i) = _approximation(i - 1)
            Else
                _durations(i) = _detailCoefficients(i)
                _runningSum = _runningSum + _detailCoefficients(i) - _approximation(i - 1)
            End If
            _approximation(i) = _durations(i) + _coefficients(_indices(i), 2)
        Next

        _residual = _approximation(_columnIndex) - _detailCoefficients(_columnIndex)
        ' CInt rounds the last stage-two finish to the nearest integer, with ties going to even.
        _endIndex = CInt(_approximation(_columnIndex))
    End Sub

End Class
End Namespace
