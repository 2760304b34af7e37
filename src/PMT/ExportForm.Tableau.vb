Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ExportForm
    Inherits Form

    ' Variable numbering of the two-stage tableau (set by TableauAufbau, read by ErgebnisAusgabe).
    Private _productCount As Integer
    Private _stockStart As Integer
    Private _shortageStart As Integer
    Private _overtimeStart As Integer
    Private _constraintCount As Integer

    ''' <summary>
    ''' Builds the two-stage planning LP as the tableau that SolveMatrix (the two-phase simplex)
    ''' reads, solves it and shows the result. Stage 1 makes products 1.._bounds(1), stage 2 (when
    ''' _choiceIndex is 2) their parts _bounds(1)+1.._columnSum: a unit of stage-1 product j takes
    ''' _floatTable11(i, j) units of part i in the period it is made (the gozinto graph's arrow
    ''' from part i to product j).
    ''' Per product j (stage s) and period t: production x(j,t), initial stock I(j,0), stock I(j,t),
    ''' shortage B(j,t) (unmet demand, lost; only _isDragging); per stage and period: overtime O(s,t).
    ''' Cost (minimised): _floatTable5 per unit in stock and period, _floatTable6 per unit
    ''' short, _floatVector per unit of overtime.
    ''' Rows, in the order the simplex wants them (less, greater, equal):
    '''   less: sum _floatTable10*x ≤ _floatTable3(s,t); sum _floatTable9*x - O ≤ _floatTable1(s,t);
    '''         O ≤ _floatTable2(s,t); sum I(j,t) ≤ _floatTable4(s,t); I(j,0) ≤ _floatTable8(s,j);
    '''         B ≤ _floatTable7(j,t) (_isDragging)
    '''   greater: I(j,t) ≥ _cubeValues2(s,j,t) (safety stock, only when one is positive: _isChanged)
    '''   equal: I(t-1) + x(t) - I(t) + B(t) = _cubeValues1(s,j,t) for a product of stage 1,
    '''          I(t-1) + x(t) - I(t) + B(t) - sum_j _floatTable11(i,j)*x(j,t) = _cubeValues1(2,i,t)
    '''          for a part i of stage 2
    ''' Tableau: row 1 the objective (maximise minus the cost), row r+1 constraint r with its
    ''' right-hand side in column 1 and minus its coefficients in columns v+1.
    ''' </summary>
    Sub TableauAufbau()
        Dim s, j, i, t, r, c, row, nVar, nLess, nGreater, nEqual, status As Integer
        Dim rows As Integer, cols As Integer

        DatenUebernahme()

        If _choiceIndex > 1 Then
            _productCount = _bounds(1) + _bounds(2)
        Else
            _productCount = _bounds(1)
        End If
        _stockStart = _productCount * _lastHeight
        _shortageStart = _stockStart + _productCount + _productCount * _lastHeight
        If _isDragging Then
            _overtimeStart = _shortageStart + _productCount * _lastHeight
        Else
            _overtimeStart = _shortageStart
        End If
        nVar = _overtimeStart + StageCount() * _lastHeight

        For r = 0 To 500
            For c = 0 To 700
                Matrix(r, c) = 0
            Next
        Next

        ' Objective row: minus the cost of each variable.
        For j = 1 To _productCount
            For t = 1 To _lastHeight
                Matrix(1, StockVar(j, t) + 1) = -_floatTable5(StageOf(j), j)
                If _isDragging Then Matrix(1, ShortageVar(j, t) + 1) = -_floatTable6(StageOf(j), j)
            Next
        Next
        For s = 1 To StageCount()
            For t = 1 To _lastHeight
                Matrix(1, OvertimeVar(s, t) + 1) = -_floatVector(s)
            Next
        Next

        row = 0
        ' less-or-equal rows
        For s = 1 To StageCount()
            For t = 1 To _lastHeight
                row = row + 1
                Matrix(row + 1, 1) = _floatTable3(s, t)
                For j = FirstProduct(s) To LastProduct(s)
                    Matrix(row + 1, ProductionVar(j, t) + 1) = -_floatTable10(s, j)
                Next
                row = row + 1
                Matrix(row + 1, 1) = _floatTable1(s, t)
                For j = FirstProduct(s) To LastProduct(s)
                    Matrix(row + 1, ProductionVar(j, t) + 1) = -_floatTable9(s, j)
                Next
                Matrix(row + 1, OvertimeVar(s, t) + 1) = 1
                row = row + 1
                Matrix(row + 1, 1) = _floatTable2(s, t)
                Matrix(row + 1, OvertimeVar(s, t) + 1) = -1
                row = row + 1
                Matrix(row + 1, 1) = _floatTable4(s, t)
                For j = FirstProduct(s) To LastProduct(s)
                    Matrix(row + 1, StockVar(j, t) + 1) = -1
                Next
            Next
        Next
        For j = 1 To _productCount
            row = row + 1
            Matrix(row + 1, 1) = _floatTable8(StageOf(j), j)
            Matrix(row + 1, StockVar(j, 0) + 1) = -1
        Next
        If _isDragging Then
            For j = 1 To _productCount
                For t = 1 To _lastHeight
                    row = row + 1
                    Matrix(row + 1, 1) = _floatTable7(j, t)
                    Matrix(row + 1, ShortageVar(j, t) + 1) = -1
                Next
            Next
        End If
        nLess = row

        ' greater-or-equal rows: safety stocks
        If _isChanged Then
            For j = 1 To _productCount
                For t = 1 To _lastHeight
                    row = row + 1
                    Matrix(row + 1, 1) = _cubeValues2(StageOf(j), j, t)
                    Matrix(row + 1, StockVar(j, t) + 1) = -1
                Next
            Next
        End If
        nGreater = row - nLess

        ' equality rows: stock balance of each product and period
        For j = 1 To _productCount
            For t = 1 To _lastHeight
                row = row + 1
                Matrix(row + 1, 1) = _cubeValues1(StageOf(j), j, t)
                Matrix(row + 1, ProductionVar(j, t) + 1) = -1
                Matrix(row + 1, StockVar(j, t - 1) + 1) = -1
                Matrix(row + 1, StockVar(j, t) + 1) = 1
                If _isDragging Then
                    Matrix(row + 1, ShortageVar(j, t) + 1) = -1
                End If
                If StageOf(j) = 2 Then
                    For i = 1 To _bounds(1)
                        Matrix(row + 1, ProductionVar(i, t) + 1) = _floatTable11(j, i)
                    Next
                End If
            Next
        Next
        nEqual = row - nLess - nGreater
        _constraintCount = row

        rows = 500
        cols = 700
        SolveMatrix(_constraintCount, nVar, rows, cols, nLess, nGreater, nEqual, status)

        SetRowCount(GetGridRows(GetList1(Me)), 0)
        If status = 0 Then
            ' Column 1 of the objective row holds the maximum of minus the cost.
            GetList1(Me).AddItem(Format(-Matrix(1, 1), "0.00"))
            ErgebnisAusgabe()
        Else
            ' -1: no feasible plan, 1: unbounded
            GetList1(Me).AddItem(CStr(status))
        End If
    End Sub

    ''' <summary>
    ''' Reads the optimal basis (Values(r) is the variable of row r, its value Matrix(r + 1, 1)) into
    ''' production (_cubeValues4, also charted by bild3d), stocks, shortages and overtime, and lists
    ''' them: stage 1 in List20, stage 2 in List21. Per list: a row per period 0..T with the
    ''' production and then the stock of each product of the stage; then a row per period with the
    ''' two capacity uses (the second net of overtime) and the overtime, a value at or above its
    ''' limit in red; then, with shortages, a row per period with the shortage of each product.
    ''' </summary>
    Sub ErgebnisAusgabe()
        Dim s, j, t, r, v, n As Integer
        Dim stock(6, 24) As Single
        Dim shortage(6, 24) As Single
        Dim overtime(2, 24) As Single
        Dim use1, use2 As Single
        Dim line As String
        Dim grid As C1FlexGrid

        For s = 0 To 2
            For j = 0 To 6
                For t = 0 To 24
                    _cubeValues4(s, j, t) = 0
                Next
            Next
        Next

        For r = 1 To _constraintCount
            v = Values(r)
            If v <= _stockStart Then
                j = (v - 1) \ _lastHeight + 1
                t = v - (j - 1) * _lastHeight
                _cubeValues4(StageOf(j), j, t) = CSng(Matrix(r + 1, 1))
            ElseIf v <= _stockStart + _productCount Then
                stock(v - _stockStart, 0) = CSng(Matrix(r + 1, 1))
            ElseIf v <= _shortageStart Then
                n = v - _stockStart - _productCount
                j = (n - 1) \ _lastHeight + 1
                stock(j, n - (j - 1) * _lastHeight) = CSng(Matrix(r + 1, 1))
            ElseIf v <= _overtimeStart Then
                n = v - _shortageStart
                j = (n - 1) \ _lastHeight + 1
                shortage(j, n - (j - 1) * _lastHeight) = CSng(Matrix(r + 1, 1))
            ElseIf v <= _overtimeStart + StageCount() * _lastHeight Then
                n = v - _overtimeStart
                s = (n - 1) \ _lastHeight + 1
                overtime(s, n - (s - 1) * _lastHeight) = CSng(Matrix(r + 1, 1))
            End If
        Next

        For s = 1 To 2
            If s = 1 Then grid = List20 Else grid = List21
            grid.Rows.Count = 0
            If s > StageCount() Then Continue For
            grid.Cols.Count = 1 + 2 * (LastProduct(s) - FirstProduct(s) + 1)
            For j = 0 To grid.Cols.Count - 1
                grid.Cols(j).TextAlign = TextAlignEnum.CenterCenter
            Next

            line = ""
            For j = FirstProduct(s) To LastProduct(s)
                line = line & vbTab & j
            Next
            For j = FirstProduct(s) To LastProduct(s)
                line = line & vbTab & j
            Next
            grid.AddItem(line)
            _selectionRange = grid.GetCellRange(grid.Rows.Count - 1, 0, grid.Rows.Count - 1, grid.Cols.Count - 1)
            _selectionRange.StyleNew.ForeColor = Color.Blue

            For t = 0 To _lastHeight
                line = CStr(t)
                For j = FirstProduct(s) To LastProduct(s)
                    If t = 0 Then line = line & vbTab Else line = line & vbTab & _cubeValues4(s, j, t)
                Next
                For j = FirstProduct(s) To LastProduct(s)
                    line = line & vbTab & stock(j, t)
                Next
                grid.AddItem(line)
            Next

            grid.AddItem("")
            For t = 1 To _lastHeight
                use1 = 0
                use2 = 0
                For j = FirstProduct(s) To LastProduct(s)
                    use1 = use1 + _floatTable10(s, j) * _cubeValues4(s, j, t)
                    use2 = use2 + _floatTable9(s, j) * _cubeValues4(s, j, t)
                Next
                use2 = use2 - overtime(s, t)
                grid.AddItem(t & vbTab & use1 & vbTab & use2 & vbTab & overtime(s, t))
                If use1 >= _floatTable3(s, t) Then grid.GetCellRange(grid.Rows.Count - 1, 1).StyleNew.ForeColor = Color.Red
                If use2 >= _floatTable1(s, t) Then grid.GetCellRange(grid.Rows.Count - 1, 2).StyleNew.ForeColor = Color.Red
                If overtime(s, t) >= _floatTable2(s, t) Then grid.GetCellRange(grid.Rows.Count - 1, 3).StyleNew.ForeColor = Color.Red
            Next

            If _isDragging Then
                grid.AddItem("")
                For t = 1 To _lastHeight
                    line = CStr(t)
                    For j = FirstProduct(s) To LastProduct(s)
                        line = line & vbTab & shortage(j, t)
                    Next
                    grid.AddItem(line)
                Next
            End If
        Next

        bild3d()
        AutoSizeColumns(Nothing, Nothing)
    End Sub

    Private Function StageCount() As Integer
        If _choiceIndex > 1 Then Return 2
        Return 1
    End Function

    Private Function StageOf(j As Integer) As Integer
        If j <= _bounds(1) Then Return 1
        Return 2
    End Function

    Private Function FirstProduct(s As Integer) As Integer
        If s = 1 Then Return 1
        Return _bounds(1) + 1
    End Function

    Private Function LastProduct(s As Integer) As Integer
        If s = 1 Then Return _bounds(1)
        Return _bounds(1) + _bounds(2)
    End Function

    Private Function ProductionVar(j As Integer, t As Integer) As Integer
        Return (j - 1) * _lastHeight + t
    End Function

    ' t = 0 is the initial stock.
    Private Function StockVar(j As Integer, t As Integer) As Integer
        If t = 0 Then Return _stockStart + j
        Return _stockStart + _productCount + (j - 1) * _lastHeight + t
    End Function

    Private Function ShortageVar(j As Integer, t As Integer) As Integer
        Return _shortageStart + (j - 1) * _lastHeight + t
    End Function

    Private Function OvertimeVar(s As Integer, t As Integer) As Integer
        Return _overtimeStart + (s - 1) * _lastHeight + t
    End Function

End Class
End Namespace
