' Simulates, for each column, a level carried from period to period. Each period adds the cell
' value of that period's chosen index, counts anything above the column's ValueList cap as
' overflow in _matrixB, and keeps the rest minus _scaleFactor, floored at zero, as the next level.
' ComputeTotal and AccumulateResiduals use the first two entries of a passed array, while
' BuildReport and ProcessSamples use _rowCount entries of _columnIndices. Every call overwrites
' the shared result fields.
Namespace PMT
Partial Public Class MainForm3
    Inherits Form

    ''' <summary>
    ''' Summed overflow (_minimum) and summed excess over _scaleFactor at a single period
    ''' (_maximum); AccumulateResiduals and ProcessSamples reset both to zero.
    ''' </summary>
    Private _minimum As Single
    Private _maximum As Single
    ''' <summary>
    ''' Joins the values with ", " in list order, so {3, 5, 7} gives "3, 5, 7"; an empty list
    ''' returns Nothing. The loop counter is the field _columnCount, which is left equal to
    ''' indices.Count.
    ''' </summary>
    Private Function JoinIndices(indices As List(Of Integer)) As String
        Dim result As String
        For _columnCount = 0 To indices.Count - 1
            If _columnCount = 0 Then
                result = indices(_columnCount).ToString
            Else
                result = result + ", " + indices(_columnCount).ToString
            End If
        Next
        JoinIndices = result
    End Function
    ''' <summary>
    ''' Returns total overflow over two periods. Example with cap 10, _scaleFactor 2 and cells 8
    ''' then 7: period 1 gives overflow 0 and next level 6, period 2 gives overflow 3 and next level
    ''' 8, so the result is 3.
    ''' </summary>
    Private Function ComputeTotal(ByVal indices As Integer()) As Single
        Dim period As Integer
        Dim target As Integer
        Dim col As Integer
        ' Local and zero-filled, so every column starts empty; its 21 by 11 size limits period+1
        ' to 20 and col to 10.
        Dim levels(20, 10) As Single
        Dim value As Single
        _runningTotal = 0
        For col = 1 To _columnCount2
            For period = 1 To 2
                _matrixB(period, col) = 0
                ' Only indices(1) and indices(2) are read; element 0 is ignored.
                target = indices(period)
                value = levels(period, col) + _cellValues(col, target) - ValueList(col)
                _matrixB(period, col) = Math.Max(0.0F, value)
                ' The overflow is taken out before the floor, so water above the cap never carries
                ' into the next period.
                value = levels(period, col) + _cellValues(col, target) - _scaleFactor - _matrixB(period, col)
                levels(period + 1, col) = Math.Max(0.0F, value)
                _runningTotal += _matrixB(period, col)
            Next
        Next
        ' Second pass runs after all levels exist and records each period's starting level and its
        ' level plus inflow minus overflow, before _scaleFactor is removed.
        For period = 1 To 2
            target = indices(period)
            For col = 1 To _columnCount2
                _efficiencyTable(period, col) = levels(period, col)
                value = levels(period, col) + _cellValues(col, target) - _matrixB(period, col)
                _costMatrix(period, col) = value
            Next
        Next
        ComputeTotal = _runningTotal
    End Function
    ''' <summary>
    ''' Runs the same simulation as ComputeTotal over all _rowCount periods and writes a header, one
    ''' grid line per period and column, and a final total line.
    ''' </summary>
    Private Sub BuildReport()
        Dim index As Integer
        Dim period As Integer
        Dim target As Integer
        Dim col As Integer
        Dim levels(20, 10) As Single
        Dim reportLine As String
        Dim value As Single
        Dim label As String
        _runningTotal = 0
        reportLine = Localization.SharedState.HeaderText & GetResourceText(2656)
        ' Every index but the last is followed by a separator, so none trails the list.
        For index = 1 To _rowCount - 1
            reportLine = reportLine & _columnIndices(index).ToString & GetResourceText(33012)
        Next
        reportLine = reportLine & _columnIndices(_rowCount).ToString
        AddGridItem(GetList1(Me), reportLine)
        reportLine = Localization.SharedState.SummaryHeader & GetResourceText(98656)
        AddGridItem(GetList1(Me), reportLine)
        label = ""
        For col = 1 To _columnCount2
            For period = 1 To _rowCount
                _matrixB(period, col) = 0
                target = _columnIndices(period)
                value = levels(period, col) + _cellValues(col, target) - ValueList(col)
                _matrixB(period, col) = Math.Max(0.0F, value)
                ' The column number appears only on the first period's line, which groups each
                ' column's rows visually.
                If period = 1 Then
                    label = col.ToString
                Else
                    label = ""
                End If
                reportLine = label & GetResourceText(5522) & period.ToString & GetResourceText(19298) & _columnIndices(period).ToString & GetResourceText(98784) & FormatValue(_matrixB(period, col), GetResourceText(5492)) & GetResourceText(5522) & FormatValue(levels(period, col), GetResourceText(5492))
                AddGridItem(GetList1(Me), reportLine)
                value = levels(period, col) + _cellValues(col, target) - _scaleFactor - _matrixB(period, col)
                levels(period + 1, col) = Math.Max(0.0F, value)
                _runningTotal += _matrixB(period, col)
            Next
        Next
        ' _runningTotal now holds the overflow summed over every column and period.
        reportLine = GetResourceText(98792) & FormatValue(_runningTotal, GetResourceText(5492))
        AddGridItem(GetList1(Me), reportLine)
    End Sub
    ''' <summary>
    ''' Two-period variant that fills _minimum with total overflow and _maximum with period 2's
    ''' excess above _scaleFactor.
    ''' </summary>
    Private Sub AccumulateResiduals(ByVal indices As Integer())
        Dim period As Integer
        Dim target As Integer
        Dim col As Integer
        Dim levels(20, 10) As Single
        Dim report As String
        Dim value As Single
        _minimum = 0
        _maximum = 0
        For col = 1 To _columnCount2
            For period = 1 To 2
                _matrixB(period, col) = 0
                target = indices(period)
                value = levels(period, col) + _cellValues(col, target) - ValueList(col)
                _matrixB(period, col) = Math.Max(0.0F, value)
                value = levels(period, col) + _cellValues(col, target) - _scaleFactor - _matrixB(period, col)
                levels(period + 1, col) = Math.Max(0.0F, value)
                _minimum += _matrixB(period, col)
            Next
        Next
        ' The period stays fixed at 2, so _maximum counts only the second period's excess per
        ' column.
        period = 2
        target = indices(period)
        For col = 1 To _columnCount2
            _efficiencyTable(period, col) = levels(period, col)
            value = levels(period, col) + _cellValues(col, target) - _matrixB(period, col)
            _costMatrix(period, col) = value
            _maximum += Math.Max(0.0F, _costMatrix(period, col) - _scaleFactor)
        Next
        For col = 1 To _columnCount2
            _efficiencyTable(period, col) = levels(period, col)
            target = indices(period)
            value = levels(period, col) + _cellValues(col, target) - _matrixB(period, col)
            _costMatrix(period, col) = value
            report = report & GetResourceText(5522) & Math.Max(0.0F, _costMatrix(period, col) - _scaleFactor).ToString
        Next
    End Sub
    ''' <summary>
    ''' Generalises AccumulateResiduals to _rowCount periods, with limit choosing the last period
    ''' counted in _minimum and the period used for _maximum.
    ''' </summary>
    Private Sub ProcessSamples(limit As Object)
        Dim period As Integer
        Dim target As Integer
        Dim col As Integer
        Dim levels(20, 10) As Single
        Dim report As String
        Dim value As Single
        _minimum = 0
        _maximum = 0
        For col = 1 To _columnCount2
            For period = 1 To _rowCount
                _matrixB(period, col) = 0
                target = _columnIndices(period)
                value = levels(period, col) + _cellValues(col, target) - ValueList(col)
                _matrixB(period, col) = Math.Max(0.0F, value)
                value = levels(period, col) + _cellValues(col, target) - _scaleFactor - _matrixB(period, col)
                levels(period + 1, col) = Math.Max(0.0F, value)
                ' Because limit is an Object, this comparison is late-bound.
                If period <= limit Then
                    _minimum += _matrixB(period, col)
                End If
            Next
        Next
        period = CInt(limit)
        target = _columnIndices(CInt(limit))
        For col = 1 To _columnCount2
            _efficiencyTable(period, col) = levels(period, col)
            value = levels(period, col) + _cellValues(col, target) - _matrixB(period, col)
            _costMatrix(period, col) = value
            _maximum += Math.Max(0.0F, _costMatrix(period, col) - _scaleFactor)
        Next
        ' Unlike the previous loop, this fills _efficiencyTable and _costMatrix for every period,
        ' not only the one at limit.
        For col = 1 To _columnCount2
            For period = 1 To _rowCount
                _efficiencyTable(period, col) = levels(period, col)
                target = _columnIndices(period)
                value = levels(period, col) + _cellValues(col, target) - _matrixB(period, col)
                _costMatrix(period, col) = value
                report = report & GetResourceText(5522) & Math.Max(0.0F, _costMatrix(period, col) - _scaleFactor).ToString
            Next
        Next
    End Sub
End Class
End Namespace
