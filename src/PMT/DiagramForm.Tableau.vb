Namespace PMT
Partial Public Class DiagramForm
    Inherits System.Windows.Forms.Form

    ' First and last variable numbers of the initial stocks and of the transports between the two
    ' plants (ErgebnisAusgabe sorts the basis by these ranges).
    Private _sampleStart As Integer
    Private _rangeStart As Integer
    Private _rangeEnd As Integer

    ''' <summary>
    ''' Builds the planning LP as the tableau that SolveSimplex (the two-phase simplex) reads, solves it
    ''' and shows the result. Variables, per plant p (ColumnCount), product k (LayerCount) and period
    ''' t (ItemLimit), numbered in the ranges ErgebnisAusgabe reads back:
    '''   production x(p,k,t) 1.._stepCount; initial stock I(p,k,0) _sampleStart.._sampleCount;
    '''   stock I(p,k,t) _dataOffset.._levelCount; shortage B(p,k,t) _groupCount.._rowOffset (only
    '''   HasOverride); overtime O(p,t) _columnOffset.._maxValue; transport from p to the other plant
    '''   Tr(p,k,t) _rangeStart.._rangeEnd (only two plants).
    ''' Cost (minimised): MarginValues per unit in stock and period, PhaseValues per unit of demand
    ''' left unmet (a shortage is lost, not delivered later), Thresholds per unit of overtime, Volumes(k,2,1) per unit transported.
    ''' Rows, in the order the simplex wants them (m1 "less", m2 "greater", m3 "equal"):
    '''   less: sum_k GainValues*x ≤ Gains(p,t); sum_k Coefficients*x - O ≤ BandValues(p,t);
    '''         O ≤ ChannelValues(p,t); sum_k I(p,k,t) ≤ EdgeValues(p,t); I(p,k,0) ≤ TiltValues(p,k);
    '''         B ≤ Deviations(k,t) (HasOverride)
    '''   greater: I(p,k,t) ≥ CellSamples(p,k,t) (safety stock, only when one is positive: _isDirty)
    '''   equal: I(t-1) + x(t) - I(t) + B(t) - Tr(p,t) + Tr(other,t) = BlockValues(p,k,t)
    ''' Tableau: row 1 the objective (maximise minus the cost), row i+1 constraint i with its
    ''' right-hand side in column 1 and minus its coefficients in columns j+1.
    ''' </summary>
    Sub TableauAufbau()
        Dim p, k, t, q, row, nVar, nLess, nGreater, nEqual, status As Integer
        Dim rows As Integer, cols As Integer

        DatenUebernahme()

        _stepCount = ColumnCount * LayerCount * ItemLimit
        _sampleStart = _stepCount + 1
        _sampleCount = _stepCount + ColumnCount * LayerCount
        _dataOffset = _sampleCount + 1
        _levelCount = _sampleCount + ColumnCount * LayerCount * ItemLimit
        _groupCount = _levelCount + 1
        If HasOverride Then
            _rowOffset = _levelCount + ColumnCount * LayerCount * ItemLimit
        Else
            _rowOffset = _levelCount
        End If
        _columnOffset = _rowOffset + 1
        _maxValue = _rowOffset + ColumnCount * ItemLimit
        _rangeStart = _maxValue + 1
        If ColumnCount > 1 Then
            _rangeEnd = _maxValue + ColumnCount * LayerCount * ItemLimit
        Else
            _rangeEnd = _maxValue
        End If
        nVar = _rangeEnd

        For row = 0 To 500
            For q = 0 To 700
                _sampleValues(row, q) = 0
            Next
        Next

        ' Objective row: minus the cost of each variable.
        For p = 1 To ColumnCount
            For k = 1 To LayerCount
                For t = 1 To ItemLimit
                    _sampleValues(1, StockVar(p, k, t) + 1) = -MarginValues(p, k)
                    If HasOverride Then _sampleValues(1, ShortageVar(p, k, t) + 1) = -PhaseValues(p, k)
                    If ColumnCount > 1 Then _sampleValues(1, TransportVar(p, k, t) + 1) = -Volumes(k, 2, 1)
                Next
            Next
            For t = 1 To ItemLimit
                _sampleValues(1, _rowOffset + (p - 1) * ItemLimit + t + 1) = -Thresholds(p)
            Next
        Next

        row = 0
        ' less-or-equal rows
        For p = 1 To ColumnCount
            For t = 1 To ItemLimit
                row = row + 1
                _sampleValues(row + 1, 1) = Gains(p, t)
                For k = 1 To LayerCount
                    _sampleValues(row + 1, ProductionVar(p, k, t) + 1) = -GainValues(p, k)
                Next
                row = row + 1
                _sampleValues(row + 1, 1) = BandValues(p, t)
                For k = 1 To LayerCount
                    _sampleValues(row + 1, ProductionVar(p, k, t) + 1) = -Coefficients(p, k)
                Next
                _sampleValues(row + 1, _rowOffset + (p - 1) * ItemLimit + t + 1) = 1
                row = row + 1
                _sampleValues(row + 1, 1) = ChannelValues(p, t)
                _sampleValues(row + 1, _rowOffset + (p - 1) * ItemLimit + t + 1) = -1
                row = row + 1
                _sampleValues(row + 1, 1) = EdgeValues(p, t)
                For k = 1 To LayerCount
                    _sampleValues(row + 1, StockVar(p, k, t) + 1) = -1
                Next
            Next
            For k = 1 To LayerCount
                row = row + 1
                _sampleValues(row + 1, 1) = TiltValues(p, k)
                _sampleValues(row + 1, StockVar(p, k, 0) + 1) = -1
            Next
            If HasOverride Then
                For k = 1 To LayerCount
                    For t = 1 To ItemLimit
                        row = row + 1
                        _sampleValues(row + 1, 1) = Deviations(k, t)
                        _sampleValues(row + 1, ShortageVar(p, k, t) + 1) = -1
                    Next
                Next
            End If
        Next
        nLess = row

        ' greater-or-equal rows: safety stocks
        If _isDirty Then
            For p = 1 To ColumnCount
                For k = 1 To LayerCount
                    For t = 1 To ItemLimit
                        row = row + 1
                        _sampleValues(row + 1, 1) = CellSamples(p, k, t)
                        _sampleValues(row + 1, StockVar(p, k, t) + 1) = -1
                    Next
                Next
            Next
        End If
        nGreater = row - nLess

        ' equality rows: stock balance of each plant, product and period
        For p = 1 To ColumnCount
            For k = 1 To LayerCount
                For t = 1 To ItemLimit
                    row = row + 1
                    _sampleValues(row + 1, 1) = BlockValues(p, k, t)
                    _sampleValues(row + 1, ProductionVar(p, k, t) + 1) = -1
                    _sampleValues(row + 1, StockVar(p, k, t - 1) + 1) = -1
                    _sampleValues(row + 1, StockVar(p, k, t) + 1) = 1
                    If HasOverride Then
                        _sampleValues(row + 1, ShortageVar(p, k, t) + 1) = -1
                    End If
                    If ColumnCount > 1 Then
                        _sampleValues(row + 1, TransportVar(p, k, t) + 1) = 1
                        _sampleValues(row + 1, TransportVar(3 - p, k, t) + 1) = -1
                    End If
                Next
            Next
        Next
        nEqual = row - nLess - nGreater
        _rowCount = row

        rows = 500
        cols = 700
        SolveSimplex(_rowCount, nVar, rows, cols, nLess, nGreater, nEqual, status)

        SetRowCount2(GetGridRows(GetList1(Me)), 0)
        If status = 0 Then
            ' Column 1 of the objective row holds the maximum of minus the cost.
            GetList1(Me).AddItem(FormatValue(-_sampleValues(1, 1), "0.00"))
            ErgebnisAusgabe()
        Else
            ' -1: no feasible plan, 1: unbounded
            GetList1(Me).AddItem(CStr(status))
        End If
    End Sub

    Private Function ProductionVar(p As Integer, k As Integer, t As Integer) As Integer
        Return (p - 1) * LayerCount * ItemLimit + (k - 1) * ItemLimit + t
    End Function

    ' t = 0 is the initial stock.
    Private Function StockVar(p As Integer, k As Integer, t As Integer) As Integer
        If t = 0 Then Return _stepCount + (p - 1) * LayerCount + k
        Return _sampleCount + (p - 1) * LayerCount * ItemLimit + (k - 1) * ItemLimit + t
    End Function

    Private Function ShortageVar(p As Integer, k As Integer, t As Integer) As Integer
        Return _levelCount + (p - 1) * LayerCount * ItemLimit + (k - 1) * ItemLimit + t
    End Function

    Private Function TransportVar(p As Integer, k As Integer, t As Integer) As Integer
        Return _maxValue + (p - 1) * LayerCount * ItemLimit + (k - 1) * ItemLimit + t
    End Function

End Class
End Namespace
