' Solves a transportation problem one button press at a time, keeping all progress in Static
' locals and a stage number in _bestValue. Stage 0 resets the work arrays and computes the first
' row and column scores. Stage 1 makes one allocation per press until there are _rowCount +
' _columnCount - 1 allocations, then moves to stage 5. Stage 5 clears the log and falls straight
' into stage 6 in the same call. Each stage 6 press computes row and column potentials from the
' basic cells, prices every cell, and either reports the optimum and returns to stage 0 or moves
' units round one closed cycle.
Namespace PMT
    Partial Public Class TRPROB
        Inherits Form

        ''' <summary>
        ''' Advances the solver by one stage or step per call. It relies on the Static arrays below
        ''' keeping their contents between calls, so the stages must run in order 0, 1 (repeated),
        ''' 5, 6 (repeated).
        ''' </summary>
        Private Sub RunSolverStep()
            Dim attempts As Integer
            Dim message As String
            ' Arrays 1 and 2 are indexed by row, so _rowCount can be at most 13. Arrays 3 and 4
            ' are indexed by column, so _columnCount can be at most 16. Arrays 5 to 9 are indexed
            ' up to _rowCount + _columnCount, so that sum can be at most 29. Larger sizes raise an
            ' index error.
            Static _cachedArray1(13) As Integer
            Static _cachedArray2(13) As Integer
            Static _cachedArray3(16) As Integer
            Static _cachedArray4(16) As Integer
            Static _cachedArray5(29) As Integer
            Static _cachedArray6(29) As Integer
            Static _cachedArray7(29) As Integer
            Static _cachedArray8(29) As Integer
            Static _cachedArray9(29) As Integer
            Static _cachedValue1, _cachedValue2, _cachedValue3, _cachedValue4, _cachedValue5, _cachedValue6, _cachedValue7, _cachedValue8, _cachedValue9, _cachedValue10 As Object
            Static _cachedValue11, _cachedValue12, _cachedValue13, _cachedValue14, _cachedValue15, _cachedValue16, _cachedValue17, _cachedValue18, _cachedValue19, _cachedValue20 As Object
            Static _cachedValue21, _cachedValue22, _cachedValue23, _cachedValue24, _cachedValue25, _cachedValue26, _cachedValue27, _cachedValue28, _cachedValue29 As Object
            Static _cachedCounter As Integer
            ' Stands for "not yet known" among the potentials in stage 6, and starts the minimum
            ' searches in stage 1 and stage 6.
            Dim bigValue As Integer = 999999999

            ' Stage 0: reset. Rows and columns start as identity lists (_cachedArray2,
            ' _cachedArray4), and the active counts start at the full row and column totals.
            If _bestValue = 0 Then
                _cachedValue1 = _cachedValue2 = _cachedValue3 = _cachedValue4 = _cachedValue5 = _cachedValue6 = _cachedValue7 = _cachedValue8 = _cachedValue9 = _cachedValue10 = _cachedValue11 = _cachedValue12 = _cachedValue13 = _cachedValue14 = 0
                _cachedValue15 = _cachedValue16 = _cachedValue17 = _cachedValue18 = _cachedValue19 = _cachedValue20 = _cachedValue21 = _cachedValue22 = _cachedValue23 = 0
                _cachedValue24 = _cachedValue25 = _cachedValue26 = _cachedValue27 = _cachedValue28 = _cachedValue29 = 0
                For _rowIndex = 1 To _rowCount
                    _cachedArray1(_rowIndex) = 0
                Next
                For _columnIndex = 1 To _columnCount
                    _cachedArray3(_columnIndex) = 0
                Next
                For _rowIndex = 1 To _columnCount + _rowCount
                    _cachedArray5(_rowIndex) = 0
                    _cachedArray6(_rowIndex) = 0
                    _cachedArray7(_rowIndex) = 0
                    _cachedArray8(_rowIndex) = 0
                    _cachedArray9(_rowIndex) = 0
                Next
                ' Positions 1.._cachedValue1 of _cachedArray2 hold the active row numbers, and
                ' positions 1.._cachedValue2 of _cachedArray4 hold the active column numbers.
                ' Removing a line overwrites its slot with the last active entry.
                For _rowIndex = 1 To _rowCount
                    _cachedArray2(_rowIndex) = _rowIndex
                Next
                For _columnIndex = 1 To _columnCount
                    _cachedArray4(_columnIndex) = _columnIndex
                Next
                _cachedValue1 = _rowCount
                _cachedValue2 = _columnCount
                ' _cachedValue6 counts allocations made so far, and _cachedCounter accumulates the
                ' quantity times cost of each one.
                _cachedValue6 = 0
                _cachedCounter = 0
                ' _cachedArray8 receives the row scores at positions 1.._cachedValue1 and the
                ' column scores at _rowCount + position, which is the layout that stage 1 reads.
                CalculateRowPenalties(_cachedArray2, _cachedArray4, _cachedArray8, _cachedValue1, _cachedValue2)
                CalculateColumnPenalties(_cachedArray2, _cachedArray4, _cachedArray8, _cachedValue1, _cachedValue2)
                FillCells(_cachedArray2, _cachedArray4, _cachedArray8, _cachedValue1, _cachedValue2)
                _bestValue = 1
                Exit Sub
            End If

            ' Stage 1: one allocation per call. It first shows each active row's score in column
            ' _columnCount + 2 and each column's score in row _rowCount + 2, and picks the
            ' largest.
            If _bestValue = 1 Then
                _cachedValue10 = 0
                SetGridCell(GetSystemControl(Me), 0, _columnCount + 2, GetResourceString(299860))
                For _rowIndex = 1 To _rowCount
                    SetGridCell(GetSystemControl(Me), _rowIndex, _columnCount + 2, "")
                Next
                ' The <= comparison lets a later equal score win, and columns are scanned after
                ' rows, so a column beats a row on a tie. _cachedValue15 ends as either a row
                ' position or _rowCount + a column position.
                For _rowIndex = 1 To _cachedValue1
                    SetGridCell(GetSystemControl(Me), _cachedArray2(_rowIndex), _columnCount + 2, Format(_cachedArray8(_rowIndex), GetResourceString(2254)))
                    If _cachedValue10 <= _cachedArray8(_rowIndex) Then
                        _cachedValue15 = _rowIndex
                        _cachedValue10 = _cachedArray8(_rowIndex)
                    End If
                Next
                SetGridCell(GetSystemControl(Me), _rowCount + 2, 0, GetResourceString(299874))
                For _rowIndex = 1 To _columnCount
                    SetGridCell(GetSystemControl(Me), _rowCount + 2, _rowIndex, "")
                Next
                For _rowIndex = _rowCount + 1 To _cachedValue2 + _rowCount
                    SetGridCol(GetSystemControl(Me), _cachedArray4(_rowIndex - _rowCount))
                    SetGridCell(GetSystemControl(Me), _rowCount + 2, _cachedArray4(_rowIndex - _rowCount), Format(_cachedArray8(_rowIndex), GetResourceString(2254)))
                    If _cachedValue10 <= _cachedArray8(_rowIndex) Then
                        _cachedValue15 = _rowIndex
                        _cachedValue10 = _cachedArray8(_rowIndex)
                    End If
                Next
                ' A value above _rowCount means a column won. The minimum-cost search then runs
                ' down that column over the active rows, or else across the chosen row. With >=,
                ' the last cell of equal cost wins.
                _cachedValue10 = bigValue
                If _cachedValue15 > _rowCount Then
                    _cachedValue7 = _cachedValue15 - _rowCount
                    _cachedValue16 = _cachedArray4(_cachedValue7)
                    For _rowIndex = 1 To _cachedValue1
                        _cachedValue9 = CostMatrix(_cachedArray2(_rowIndex), _cachedValue16)
                        If _cachedValue10 >= _cachedValue9 Then
                            _cachedValue10 = _cachedValue9
                            _cachedValue15 = _rowIndex
                        End If
                    Next
                Else
                    _cachedValue17 = _cachedArray2(_cachedValue15)
                    For _rowIndex = 1 To _cachedValue2
                        _cachedValue9 = CostMatrix(_cachedValue17, _cachedArray4(_rowIndex))
                        If _cachedValue10 >= _cachedValue9 Then
                            _cachedValue10 = _cachedValue9
                            _cachedValue7 = _rowIndex
                        End If
                    Next
                End If
                ' The quantity is the smaller of the row's and the column's remaining amount. For
                ' example, a remaining row amount of 20 and column amount of 15 gives 15. At cost
                ' 4, that adds 60 to _cachedCounter.
                _cachedValue6 = _cachedValue6 + 1
                _cachedValue18 = _cachedArray4(_cachedValue7)
                _cachedValue19 = _cachedArray2(_cachedValue15)
                If _columnValues(_cachedValue18) > _rowValues(_cachedValue19) Then
                    _cachedValue10 = _rowValues(_cachedValue19)
                Else
                    _cachedValue10 = _columnValues(_cachedValue18)
                End If
                ' Arrays 5, 6 and 7 together form the list of basic cells: quantity, row and
                ' column for allocation number _cachedValue6. Stage 6 edits this same list.
                _cachedArray5(_cachedValue6) = _cachedValue10
                _cachedArray6(_cachedValue6) = _cachedValue19
                _cachedArray7(_cachedValue6) = _cachedValue18
                _columnValues(_cachedValue18) = _columnValues(_cachedValue18) - _cachedValue10
                _rowValues(_cachedValue19) = _rowValues(_cachedValue19) - _cachedValue10
                _cachedCounter = _cachedCounter + _cachedValue10 * CostMatrix(_cachedValue19, _cachedValue18)
                ' The message is shown once per solve, because _currentValue is set to -1 after
                ' it. It appears when only one row or one column is left active.
                If (_cachedValue2 = 1 Or _cachedValue1 = 1) And _currentValue = 0 Then
                    message = Localization.SharedState.DegenerateText
                    message = message & GetResourceString(2424) & Localization.SharedState.SharedSlot065
                    MsgBox(message, MsgBoxStyle.Information, GetFormTitle(Me))
                    _currentValue = -1
                End If
                LateSetComplexValue(GetResultBox(Me), Nothing, GetResourceString(44844), New Object() {_cachedValue19, _cachedValue18, Format(_cachedArray5(_cachedValue6), GetResourceString(2254))}, Nothing, Nothing, False, True)
                AddGridItem(GetDataList(Me), Localization.SharedState.StepText & GetResourceString(2248) & Format(_cachedValue6, "") & GetResourceString(2656))
                AddGridItem(GetDataList(Me), GetResourceString(199874) & Format(_cachedValue19, "") & GetResourceString(5734) & Format(_cachedValue18, "") & GetResourceString(5690) & Format(_cachedArray5(_cachedValue6), ""))
                ' Every basic solution has exactly rows + columns - 1 cells, so reaching that
                ' count ends stage 1. The basic cells are copied into WeightMatrix, the total is
                ' reported, and the button switches to the next stage.
                If _cachedValue6 = _rowCount + _columnCount - 1 Then
                    For _rowIndex = 1 To _rowCount
                        For _columnIndex = 1 To _columnCount
                            For _cachedValue7 = 1 To _rowCount + _columnCount - 1
                                If _cachedArray6(_cachedValue7) = _rowIndex AndAlso _cachedArray7(_cachedValue7) = _columnIndex Then
                                    WeightMatrix(_cachedArray6(_cachedValue7), _cachedArray7(_cachedValue7)) = _cachedArray5(_cachedValue7)
                                End If
                            Next
                        Next
                    Next
                    AddGridItem(GetDataList(Me), Localization.SharedState.SharedSlot056 & GetResourceString(7648) & Localization.SharedState.Caption2 & GetResourceString(2432) & Format(SumProducts(_cachedCounter), GetResourceString(2254)))
                    ForwardToGridSetup(GetSystemControl(Me), _rowCount + 2, 0)
                    ForwardToGridSetup(GetSystemControl(Me), 0, _columnCount + 2)
                    message = Localization.SharedState.InitialSolutionText & GetResourceString(300000)
                    message = message & GetNewLine() & Localization.SharedState.Caption2 & GetResourceString(2432) & Format(SumProducts(_cachedCounter), "")
                    MsgBox(message, MsgBoxStyle.Information, GetFormTitle(Me))
                    InitializeWeights()
                    _bestValue = 5
                    message = Localization.SharedState.NextStepText & GetResourceString(300048)
                    SetButtonText(GetButton1(Me), GetResourceString(5418) & message)
                    Exit Sub
                End If
                ' The code chooses which line to drop. If the column is used up but the row is
                ' not, the column goes. If both are used up, it removes a row when rows <= columns
                ' and more than two columns remain, and otherwise a column.
                If _columnValues(_cachedValue18) <= 0 Then
                    If _rowValues(_cachedValue19) > 0 Then GoTo RemoveColumn
                    If _cachedValue1 <= _cachedValue2 Then
                        If _cachedValue2 > 2 Then GoTo RemoveRow
                        GoTo RemoveColumn
                    End If
                End If
                ' When the column still has an amount left, the row must be the one used up, so
                ' the row is dropped. The exception is when it is the last active row; then the
                ' column is dropped instead, so _cachedValue1 never falls to 0.
                If _cachedValue1 < 2 Then GoTo RemoveColumn
' Moves the last active row into the removed row's slot. Column scores depend on the remaining
' rows, so only those are recomputed.
RemoveRow:
                _cachedArray8(_cachedValue15) = _cachedArray8(_cachedValue1)
                _cachedArray2(_cachedValue15) = _cachedArray2(_cachedValue1)
                _cachedValue1 = _cachedValue1 - 1
                CalculateColumnPenalties(_cachedArray2, _cachedArray4, _cachedArray8, _cachedValue1, _cachedValue2)
                FillCells(_cachedArray2, _cachedArray4, _cachedArray8, _cachedValue1, _cachedValue2)
                Exit Sub
' _cachedValue7 is the chosen column's position. Its score sits at _rowCount + position, and both
' are filled from the last active column before the count drops.
RemoveColumn:
                _cachedArray4(_cachedValue7) = _cachedArray4(_cachedValue2)
                _cachedArray8(_rowCount + _cachedValue7) = _cachedArray8(_rowCount + _cachedValue2)
                _cachedValue2 = _cachedValue2 - 1
                CalculateRowPenalties(_cachedArray2, _cachedArray4, _cachedArray8, _cachedValue1, _cachedValue2)
                FillCells(_cachedArray2, _cachedArray4, _cachedArray8, _cachedValue1, _cachedValue2)
                Exit Sub
            End If

            ' Stage 5 has no Exit Sub, so the same call goes on into stage 6. _cachedValue5 is the
            ' basic cell whose row starts the pricing scan.
            If _bestValue = 5 Then
                SetRowCount(GetGridRows(GetDataList(Me)), 1)
                AddGridItem(GetDataList(Me), GetResourceString(300064))
                _cachedValue5 = 1
                _bestValue = 6
                message = Localization.SharedState.OptimizeText & GetResourceString(300048)
                SetButtonText(GetButton1(Me), GetResourceString(5418) & message)
            End If

            ' Stage 6 reuses the arrays. _cachedArray2 and _cachedArray4 now hold row and column
            ' potentials, with bigValue meaning unknown. _cachedArray1 and _cachedArray3 count
            ' basic cells per row and per column. _cachedArray8 lists the basic-cell indices still
            ' to be solved.
            If _bestValue = 6 Then
                For _rowIndex = 1 To _rowCount
                    _cachedArray1(_rowIndex) = 0
                    _cachedArray2(_rowIndex) = bigValue
                Next
                For _columnIndex = 1 To _columnCount
                    _cachedArray3(_columnIndex) = 0
                    _cachedArray4(_columnIndex) = bigValue
                Next
                For _rowIndex = 1 To _rowCount + _columnCount - 1
                    _cachedArray8(_rowIndex) = _rowIndex
                    _cachedArray1(_cachedArray6(_rowIndex)) = _cachedArray1(_cachedArray6(_rowIndex)) + 1
                    _cachedArray3(_cachedArray7(_rowIndex)) = _cachedArray3(_cachedArray7(_rowIndex)) + 1
                Next
                ' The starting row gets potential 0. It is the last row whose count is 0 or less.
                ' If no row has such a count, _cachedValue15 keeps the value it already held.
                _cachedValue10 = 0
                For _rowIndex = 1 To _rowCount
                    If _cachedArray1(_rowIndex) <= _cachedValue10 Then
                        _cachedValue10 = _cachedArray1(_rowIndex)
                        _cachedValue15 = _rowIndex
                    End If
                Next
                _cachedArray2(_cachedValue15) = 0
                _cachedValue8 = 0
                attempts = 0
' Positions after _cachedValue8 in _cachedArray8 are the unsolved cells. Each pass scans them for
' a cell whose row or column potential is known, and uses cost = u + v to find the other one.
NextPass:
                _cachedValue7 = _cachedValue8
                attempts = attempts + 1
                Do
                    _cachedValue7 = _cachedValue7 + 1
                    _cachedValue20 = _cachedArray8(_cachedValue7)
                    If _cachedArray2(_cachedArray6(_cachedValue20)) < bigValue Then
                        _cachedArray4(_cachedArray7(_cachedValue20)) = CostMatrix(_cachedArray6(_cachedValue20), _cachedArray7(_cachedValue20)) - _cachedArray2(_cachedArray6(_cachedValue20))
                        GoTo CellSolved
                    ElseIf _cachedArray4(_cachedArray7(_cachedValue20)) < bigValue Then
                        _cachedArray2(_cachedArray6(_cachedValue20)) = CostMatrix(_cachedArray6(_cachedValue20), _cachedArray7(_cachedValue20)) - _cachedArray4(_cachedArray7(_cachedValue20))
                        GoTo CellSolved
                    End If
                Loop While _cachedValue7 < _rowCount + _columnCount - 1
                ' Every entry to NextPass counts as an attempt, including the one after each
                ' solved cell. After 1001 entries the run stops with a message and stays in stage
                ' 6.
                If attempts <= 1000 Then GoTo NextPass
                message = Localization.SharedState.IterationLimitText
                MsgBox(message, MsgBoxStyle.Critical, GetFormTitle(Me))
                Exit Sub
' The solved entry is overwritten by the first unsolved entry, and _cachedValue8 moves past it.
' This keeps the unsolved cells together at the end of the list.
CellSolved:
                _cachedValue8 = _cachedValue8 + 1
                _cachedArray8(_cachedValue7) = _cachedArray8(_cachedValue8)
                If _cachedValue8 < _rowCount + _columnCount - 1 Then GoTo NextPass

                ' Each cell is priced as u + v - cost, and a positive value means using it lowers
                ' the total. Rows are scanned cyclically, starting after the row of cell
                ' _cachedValue5. The first strictly largest value sets the entering cell
                ' (_cachedValue3, _cachedValue4) and its gain _cachedValue21.
                _cachedValue7 = 0
                _cachedValue21 = 0
                _cachedValue15 = _cachedArray6(_cachedValue5)
                For _rowIndex = 1 To _rowCount
                    If _cachedValue15 >= _rowCount Then _cachedValue15 = 0
                    _cachedValue15 = _cachedValue15 + 1
                    _cachedValue17 = _cachedArray2(_cachedValue15)
                    For _columnIndex = 1 To _columnCount
                        _cachedValue10 = _cachedValue17 + _cachedArray4(_columnIndex) - CostMatrix(_cachedValue15, _columnIndex)
                        If _cachedValue10 > 0 Then
                            _cachedValue7 = _cachedValue7 + 1
                            If _cachedValue10 > _cachedValue21 Then
                                _cachedValue3 = _cachedValue15
                                _cachedValue4 = _columnIndex
                                _cachedValue21 = _cachedValue10
                            End If
                        End If
                    Next
                Next
                ' When no cell gives a gain, the current basis is optimal. The result is written
                ' to WeightMatrix and reported, and _bestValue goes back to 0, so the next press
                ' starts over.
                If _cachedValue21 = 0 Then
                    For _rowIndex = 1 To _rowCount
                        For _columnIndex = 1 To _columnCount
                            For _cachedValue7 = 1 To _rowCount + _columnCount - 1
                                If _cachedArray6(_cachedValue7) = _rowIndex AndAlso _cachedArray7(_cachedValue7) = _columnIndex Then
                                    WeightMatrix(_cachedArray6(_cachedValue7), _cachedArray7(_cachedValue7)) = _cachedArray5(_cachedValue7)
                                End If
                            Next
                        Next
                    Next
                    ForwardToGridSetup(GetSystemControl(Me), _rowCount + 2, 0)
                    ForwardToGridSetup(GetSystemControl(Me), 0, _columnCount + 2)
                    message = Localization.SharedState.OptimalSolutionText
                    message = message & GetNewLine() & Localization.SharedState.Caption2 & GetResourceString(2432) & Format(SumProducts(_cachedCounter), "")
                    MsgBox(message, MsgBoxStyle.Information, GetFormTitle(Me))
                    _bestValue = 0
                    SetButtonText(GetButton1(Me), GetResourceString(5418) & Localization.SharedState.ResultCaption)
                Else
                    AddGridItem(GetDataList(Me), GetResourceString(300076) & Format(_cachedValue3, GetResourceString(2254)) & GetResourceString(5734) & Format(_cachedValue4, GetResourceString(2254)) & GetResourceString(5740))
                    ReportValues(_cachedArray2, _cachedArray4)
                    ' Basic cells that are the only one in their row or column cannot lie on the
                    ' cycle, so they are removed. The entering row and column count as holding one
                    ' extra cell. The filter repeats until a full pass removes nothing, and the
                    ' kept entries are packed to the front.
                    _cachedValue8 = _rowCount + _columnCount - 1
                    For _rowIndex = 1 To _cachedValue8
                        _cachedArray8(_rowIndex) = _rowIndex
                    Next
                    Do
                        _cachedValue10 = 0
                        For _cachedValue7 = 1 To _cachedValue8
                            _cachedValue12 = _cachedArray6(_cachedArray8(_cachedValue7))
                            _cachedValue13 = _cachedArray7(_cachedArray8(_cachedValue7))
                            ' A cell is removed when it is alone in its row, unless that row is
                            ' the entering row. It is also removed when it is alone in its column,
                            ' unless it is in the entering column but not the entering row.
                            ' Removing a cell lowers both counts, which can leave new cells alone.
                            If (_cachedValue12 <> _cachedValue3 AndAlso _cachedArray1(_cachedValue12) = 1) OrElse ((_cachedValue12 = _cachedValue3 OrElse _cachedValue13 <> _cachedValue4) AndAlso _cachedArray3(_cachedValue13) = 1) Then
                                _cachedArray1(_cachedValue12) = _cachedArray1(_cachedValue12) - 1
                                _cachedArray3(_cachedValue13) = _cachedArray3(_cachedValue13) - 1
                                _cachedValue10 = _cachedValue10 + 1
                            Else
                                _cachedArray8(_cachedValue7 - _cachedValue10) = _cachedArray8(_cachedValue7)
                            End If
                        Next
                        _cachedValue8 = _cachedValue8 - _cachedValue10
                    Loop While _cachedValue10 > 0

                    ' Builds the cycle in _cachedArray9, starting from the entering cell. The
                    ' search alternates between another cell in the current row and another cell
                    ' in that cell's column, until a column step reaches the entering column.
                    _cachedValue10 = bigValue
                    _cachedValue14 = _cachedValue3
                    _cachedValue9 = _cachedValue4
                    _cachedValue22 = 0
' The cells found by row moves are the ones that give up units. A row cell with a quantity below
' the current minimum leaves the loop through Exit For, and the next line records its quantity as
' the new minimum. Otherwise the search jumps past that line.
SearchRow:
                    For _cachedValue7 = 1 To _cachedValue8
                        _cachedValue6 = _cachedArray8(_cachedValue7)
                        If _cachedValue14 = _cachedArray6(_cachedValue6) AndAlso _cachedValue9 <> _cachedArray7(_cachedValue6) Then
                            _cachedValue22 = _cachedValue22 + 1
                            _cachedArray9(_cachedValue22) = _cachedValue6
                            If _cachedValue10 > _cachedArray5(_cachedValue6) Then Exit For
                            GoTo SearchColumn
                        End If
                    Next
                    _cachedValue10 = _cachedArray5(_cachedValue6)
' _cachedValue9 stores the row to exclude, so the column search does not find the same cell again.
' A cell found in the column becomes the new current row, and its column becomes the one to
' exclude.
SearchColumn:
                    _cachedValue14 = _cachedArray7(_cachedValue6)
                    If _cachedValue4 = _cachedValue14 Then GoTo CycleClosed
                    _cachedValue9 = _cachedArray6(_cachedValue6)
                    For _cachedValue7 = 1 To _cachedValue8
                        _cachedValue6 = _cachedArray8(_cachedValue7)
                        If _cachedValue14 = _cachedArray7(_cachedValue6) AndAlso _cachedValue9 <> _cachedArray6(_cachedValue6) Then
                            _cachedValue14 = _cachedArray6(_cachedValue6)
                            _cachedValue9 = _cachedArray7(_cachedValue6)
                            _cachedValue22 = _cachedValue22 + 1
                            _cachedArray9(_cachedValue22) = _cachedValue6
                            GoTo SearchRow
                        End If
                    Next
' The cycle positions alternate between subtract and add, starting with subtract at position 1.
' For example, if the cells that give up units hold 10 and 5, then theta is 5, and the second of
' them drops to 0.
CycleClosed:
                    _cachedValue7 = 1
                    Do
                        _cachedValue23 = _cachedArray9(_cachedValue7)
                        _cachedArray5(_cachedValue23) = _cachedArray5(_cachedValue23) - _cachedValue10
                        WeightMatrix(_cachedArray6(_cachedValue23), _cachedArray7(_cachedValue23)) = _cachedArray5(_cachedValue23)
                        AddGridItem(GetDataList(Me), GetResourceString(29200) & Format(_cachedArray6(_cachedValue23), GetResourceString(2254)) & GetResourceString(5734) & Format(_cachedArray7(_cachedValue23), GetResourceString(2254)) & GetResourceString(5690) & Format(WeightMatrix(_cachedArray6(_cachedValue23), _cachedArray7(_cachedValue23)), ""))
                        SetGridCell(GetResultBox(Me), _cachedArray6(_cachedValue23), _cachedArray7(_cachedValue23), Format(_cachedArray5(_cachedValue23), GetResourceString(2254)))
                        ' A cell that falls to 0 leaves the basis. When several reach 0, the last
                        ' one in cycle order is kept.
                        If _cachedArray5(_cachedValue23) <= 0 Then _cachedValue5 = _cachedValue23
                        _cachedValue7 = _cachedValue7 + 1
                        _cachedValue23 = _cachedArray9(_cachedValue7)
                        ' _cachedValue8 is the count of cells left after the filter. This test
                        ' stops the loop once every cycle cell has been adjusted.
                        If _cachedValue7 > _cachedValue8 Then Exit Do
                        _cachedArray5(_cachedValue23) = _cachedArray5(_cachedValue23) + _cachedValue10
                        WeightMatrix(_cachedArray6(_cachedValue23), _cachedArray7(_cachedValue23)) = _cachedArray5(_cachedValue23)
                        AddGridItem(GetDataList(Me), GetResourceString(29200) & Format(_cachedArray6(_cachedValue23), GetResourceString(2254)) & GetResourceString(5734) & Format(_cachedArray7(_cachedValue23), GetResourceString(2254)) & GetResourceString(5690) & Format(WeightMatrix(_cachedArray6(_cachedValue23), _cachedArray7(_cachedValue23)), ""))
                        SetGridCell(GetResultBox(Me), _cachedArray6(_cachedValue23), _cachedArray7(_cachedValue23), Format(_cachedArray5(_cachedValue23), GetResourceString(2254)))
                        _cachedValue7 = _cachedValue7 + 1
                    Loop
                    ' The total falls by theta times the gain. A theta of 5 with a gain of 3
                    ' lowers it by 15.
                    _cachedCounter = _cachedCounter - _cachedValue10 * _cachedValue21
                    ' The leaving cell's slot is reused for the entering cell with quantity theta,
                    ' so the basis keeps rows + columns - 1 cells. The leaving cell's row also
                    ' starts the next pricing scan.
                    _cachedArray7(_cachedValue5) = _cachedValue4
                    _cachedArray6(_cachedValue5) = _cachedValue3
                    _cachedArray5(_cachedValue5) = _cachedValue10
                    LateSetComplexValue(GetResultBox(Me), Nothing, GetResourceString(44844), New Object() {_cachedValue3, _cachedValue4, Format(_cachedArray5(_cachedValue5), GetResourceString(2254))}, Nothing, Nothing, False, True)
                    AddGridItem(GetDataList(Me), GetResourceString(29200) & Format(_cachedArray6(_cachedValue5), GetResourceString(2254)) & GetResourceString(5734) & Format(_cachedArray7(_cachedValue5), GetResourceString(2254)) & GetResourceString(5690) & Format(_cachedArray5(_cachedValue5), ""))
                    For _rowIndex = 1 To _rowCount
                        For _columnIndex = 1 To _columnCount
                            For _cachedValue7 = 1 To _rowCount + _columnCount - 1
                                If _cachedArray6(_cachedValue7) = _rowIndex AndAlso _cachedArray7(_cachedValue7) = _columnIndex Then
                                    WeightMatrix(_cachedArray6(_cachedValue7), _cachedArray7(_cachedValue7)) = _cachedArray5(_cachedValue7)
                                End If
                            Next
                        Next
                    Next
                    ReportValues(_cachedArray2, _cachedArray4)
                    Exit Sub
                End If
            End If
        End Sub

    End Class
End Namespace
